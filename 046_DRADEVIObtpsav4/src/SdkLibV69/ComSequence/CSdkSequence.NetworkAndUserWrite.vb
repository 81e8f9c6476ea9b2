' Pushes network and user-authentication settings from the in-memory device model to a device as
' XML request messages. Each network write asks CMessageUtility for a settings fragment, wraps it
' with m_AuthKey and m_LockKey, logs the request, sends it through m_Req.Request, logs the reply
' and keeps it in m_Response. An Ack reply yields True. Any other reply fills m_Fault, calls
' GetOpenApiError and yields False. The user writes follow the same round trip, either one request
' per appended user, one for the public user, or one CSV package upload whose results are filed in
' m_HashTableFileID under a freshly incremented m_FileID.
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.IO

Namespace SdkLibV69.ComSequence
  Partial Public MustInherit Class CSdkSequence


#Region "Network Setting"
#Region "Ageble"
    ''' <summary>
    ''' Sends the SNMP part of the network settings as an AppReqSetDeviceInfoDetail request. It
    ''' returns True only on an Ack reply, and any exception thrown while building or sending is
    ''' turned into a logged False.
    ''' </summary>
    Public Function WriteNetworkSnmpSetting() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try
        ' The fragment builder also gets the device's high-security flag, so the same network
        ' settings can produce different SNMP XML depending on the permanent security level.
        Dim SetupMsg As String = _
            CMessageUtility.GetDeviceNetworkSetting_Snmp( _
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                m_MessageNamespace, _
                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh)
        ' The fragment is placed inside an explicit Snmp element here, unlike the TcpSocket,
        ' WebService and WebDav writes, whose fragments are inserted bare after LockKey.
        Dim strData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              SetupMsg)
        Me.myLogger.XmlLog("WriteNetworkSnmpSetting_In", strData)
        ' The raw reply is kept in m_Response before it is checked, so callers can inspect it
        ' whether or not the write succeeded.
        Dim strReply As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkSnmpSetting_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkSnmpSetting", True)
        Else
          ' Parsing the fault is wrapped in its own Try, so a reply that is neither an Ack nor a
          ' parsable fault still reaches the failure log and returns False instead of falling into
          ' the outer handler.
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Me.log("WriteNetworkSnmpSetting", False)
          Return False
        End If

        Return True

      Catch ex As Exception
        Me.log("WriteNetworkSnmpSetting", False)
        Return False
      End Try
    End Function


    ''' <summary>
    ''' Sends the general TCP/IP settings, combining the main network settings with those held in
    ''' DeviceDataB02.
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try
        Dim NetworkSetupMsg As String = String.Empty

        ' Both setting sources are passed to one builder, which produces a single TcpipGeneral
        ' fragment.
        NetworkSetupMsg = _
            CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral( _
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                m_MessageNamespace, _
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy)

        Dim strData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              NetworkSetupMsg)
        Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_In", strData)
        Dim strReply As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkTcpipGeneral", True)
        Else
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Me.log("WriteNetworkTcpipGeneral", False)
          Return False
        End If

        Return True

      Catch ex As Exception
        Me.log("WriteNetworkTcpipGeneral", False)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Uses the same request item, envelope and log tags as WriteNetworkTcpipGeneral, so the logs
    ''' cannot tell the two apart. Only the fragment differs, because it comes from the IPSec-policy
    ''' builder.
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try
        Dim NetworkSetupMsg As String = String.Empty

        ' Unlike WriteNetworkTcpipGeneral, the DeviceDataB02 network setting is passed directly
        ' rather than through Copy.
        NetworkSetupMsg = _
            CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy( _
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                m_MessageNamespace, _
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        ' Identical envelope to the plain TcpipGeneral write, with RequestItem TcpipGeneral and a
        ' wrapping TcpipGeneral element.
        Dim strData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              NetworkSetupMsg)
        Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_In", strData)
        Dim strReply As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkTcpipGeneral", True)
        Else
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Me.log("WriteNetworkTcpipGeneral", False)
          Return False
        End If

        Return True
      Catch ex As Exception
        Me.log("WriteNetworkTcpipGeneral", False)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Sends the TCP socket settings. The round trip and failure handling match the other network
    ''' writes.
    ''' </summary>
    Public Function WriteNetworkTcpSocket() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try
        Dim setupMsg As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket( _
            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
            m_MessageNamespace)
        ' The builder's output goes straight after LockKey with no wrapper element, so the
        ' fragment itself must supply its enclosing element for the message to be well formed.
        Dim strData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              setupMsg)
        Me.myLogger.XmlLog("WriteNetworkTcpSocket_In", strData)
        Dim strReply As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkTcpSocket_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkTcpSocket", True)
        Else
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Me.log("WriteNetworkTcpSocket", False)
          Return False
        End If

        Return True

      Catch ex As Exception
        Me.log("WriteNetworkTcpSocket", False)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Sends the web service settings in the same request and reply pattern as the socket write.
    ''' </summary>
    Public Function WriteNetworkWebService() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try
        Dim setupMsg As String = CMessageUtility.GetDeviceNetworkSetting_WebService( _
            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
            m_MessageNamespace)
        ' As with TcpSocket, the fragment is inserted unwrapped into the envelope.
        Dim strData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              setupMsg)
        Me.myLogger.XmlLog("WriteNetworkWebService_In", strData)
        Dim strReply As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkWebService_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkWebService", True)
        Else
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Me.log("WriteNetworkWebService", False)
          Return False
        End If

        Return True

      Catch ex As Exception
        Me.log("WriteNetworkWebService", False)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Sends single sign-on settings as an AppReqSetDevicePermanentSetting request rather than a
    ''' device-info-detail request. The operation name passed to Request matches that envelope.
    ''' </summary>
    Public Function WriteNetworkSingleSignOnService() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try
        Dim setupMsg As String = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService( _
            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
            m_MessageNamespace)
        ' The fragment is inserted unwrapped after LockKey.
        Dim strData As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              setupMsg)
        Me.myLogger.XmlLog("WriteNetworkSingleSignOnService_In", strData)
        Dim strReply As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkSingleSignOnService", True)
        Else
          ' Fault parsing here has no inner Try. If GetFault or GetOpenApiError throws, control
          ' jumps to the outer Catch, which still logs failure and returns False, but m_Fault may
          ' not be updated.
          Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
          Me.GetOpenApiError()
          Me.log("WriteNetworkSingleSignOnService", False)
          Return False
        End If

        Return True

      Catch ex As Exception
        Me.log("WriteNetworkSingleSignOnService", False)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Sends the Windows network settings. The result depends on the network settings and on
    ''' whether the device's security is in PKI mode.
    ''' </summary>
    Public Function WriteNetworkWindowsNetwork() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try

        ' IsPkiMode is passed along so the builder can vary the fragment for PKI mode.
        Dim setupMsg As String = _
          CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork( _
            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
            m_MessageNamespace, _
            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)

        Dim strData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              setupMsg)
        Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_In", strData)
        Dim strReply As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkWindowsNetwork", True)
        Else
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Me.log("WriteNetworkWindowsNetwork", False)
          Return False
        End If

        Return True

      Catch ex As Exception
        Me.log("WriteNetworkWindowsNetwork", False)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Sends the WebDAV settings with the standard request, Ack and fault handling.
    ''' </summary>
    Public Function WriteNetworkWebDav() As Boolean
      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCode As Integer = 0
      Try
        Dim setupMsg As String = _
            CMessageUtility.GetDeviceNetworkSetting_WebDav( _
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                m_MessageNamespace)
        ' The fragment is inserted unwrapped, like TcpSocket and WebService.
        Dim strData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                              Me.m_AuthKey, _
                                              Me.m_LockKey, _
                                              setupMsg)
        Me.myLogger.XmlLog("WriteNetworkWebDav_In", strData)
        Dim strReply As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", oapi4RetCode, oapi5RetCode, strData)
        Me.myLogger.XmlLog("WriteNetworkWebDav_Out", strReply)
        Me.m_Response = strReply
        If CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("WriteNetworkWebDav", True)
        Else
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Me.log("WriteNetworkWebDav", False)
          Return False
        End If

        Return True

      Catch ex As Exception
        Me.log("WriteNetworkWebDav", False)
        Return False
      End Try
    End Function

#End Region

#End Region

#Region "UserSettingForAppend"
    ''' <summary>
    ''' Registers each user whose EditFlag is Appended with one AppReqSetUserAuthSetting request per
    ''' user. It stops at the first rejected user and returns False. Users registered before that
    ''' point stay registered, and their AuthNo values are already updated in the collection.
    ''' </summary>
    Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV69.Device.UserAuth.Parameter.CAuthMode) As Boolean

      ' When user settings are not supported, the method reports success without sending anything.
      If Me.isSupportUser = False Then
        Return True
      End If

      ' A missing or empty collection is treated as success, so the caller cannot tell "nothing to
      ' do" from "all written".
      If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
        Return True
      End If

      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCodeOK As Integer = 1000
      Dim boolOverWrite As Boolean = True
      Dim isAutoName As Boolean = False
      Dim AppendUsercnt As Integer = 0

      Try
        ' Walks the collection by index. Only Appended entries produce a request, and all other
        ' edit states are skipped silently.
        For idx As Integer = 0 To _UserInfoCollection.Count - 1
          Dim userInfo As DataObjectV69.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(idx)
          If userInfo.EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended Then

            ' AuthNo is reset to "0" before the message is built, so every appended user is sent
            ' with that value whatever number it held before.
            userInfo.AuthUserSetting.AuthNo = "0"
            Dim message_UserSetting As String = _
              CMessageUtility.GetAuthUserSettingMessage( _
                userInfo.AuthUserSetting, _
                Me.m_MessageNamespace, _
                Me.isSupportUserAuthAndTrack, _
                Me.IsDeletePassword(_AuthMode))

            ' The create-condition values are sent as lower-case "true"/"false" text. Each user's
            ' fragment is embedded after LockKey.
            Dim requestUserSetting As String = _
              String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                  m_AuthKey, _
                  boolOverWrite.ToString.ToLower, _
                  isAutoName.ToString.ToLower, _
                  m_LockKey, _
                  message_UserSetting)
            Me.myLogger.XmlLog("WriteUserAuthSettingForAppend" & "_In", requestUserSetting)
            ' Passes 1000 as the Request's third argument, where the network writes pass 0.
            Dim strReply As String = _
                Me.m_Req.Request( _
                    "AppReqSetUserAuthSetting", _
                     oapi4RetCode, _
                     oapi5RetCodeOK, _
                     requestUserSetting)
            Me.myLogger.XmlLog("WriteUserAuthSettingForAppend" & "_Out", strReply)
            Me.m_Response = strReply
            If Utility.CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
              ' On Ack, the number returned in the reply replaces the "0" placeholder in the
              ' caller's own CUserInfo object. Later saves of the collection therefore carry the
              ' device-assigned number.
              userInfo.AuthUserSetting.AuthNo = Utility.CMessageUtility.GetAuthNo(strReply, Me.m_MessageNamespace)
              AppendUsercnt += 1
              Me.log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
            Else
              Try
                Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
                Me.GetOpenApiError()
              Catch ex As Exception
              End Try
              Dim ErrorMessage As String = ""
              If Me.m_Fault IsNot Nothing Then
                ErrorMessage = Me.m_Fault.detail.Result.ErrorDetails
              End If
              ' Failure is logged with the user's name so the rejected entry can be found. The
              ' loop does not continue past it.
              Me.log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
              'implementation monitoring item #1826 user authentication and account track AppendMode
              Return False
            End If
          End If
        Next

        ' Reached only when every Appended user was acknowledged, or when there were none.
        Return True
      Catch ex As Exception
        Me.log("RegistUserAuthSetting", False, "Exception")
        Return False
      Finally
      End Try
    End Function

    ''' <summary>
    ''' Uploads the whole user collection as a CSV attachment in a single AppReqSetPackageData
    ''' request. The per-user results from building the file are recorded in m_HashTableFileID under
    ''' this package's file ID. executedCount is always assigned in Finally, so it is set even on
    ''' failure.
    ''' </summary>
    Public Function WriteUserByPackage(ByVal _UserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean

      If Me.isSupportUser = False Then
        Return True
      End If

      If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
        Return True
      End If

      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCodeOK As Integer = 1000

      Dim setAuthuserCount As Integer = 0

      Dim appendedUserCount As Integer = 0

      Dim ret As Boolean = True

      Dim package As New Utility.Message.CAppReqSetPackageData

      ' The temporary attachment file is deleted in Finally whatever the outcome, so it never
      ' outlives the call.
      Dim tmpFileName As String = Me.getAttachFileName("tmppkgu0")

      Dim resultList As New Hashtable
      Dim fileInfo As Hashtable = New Hashtable
      Try
        package.OperatorInfo.AuthKey = Me.m_AuthKey
        package.LockKey = Me.m_LockKey
        package.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.UserAuth
        package.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
        package.ReportInfo.Address = Me.m_MyAddress
        package.ReportInfo.PortNo = Me.m_CurrentCallbackPort
        package.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
        package.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
        package.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
        ' m_FileID is incremented before use, so each package gets a new ID. For example, if
        ' m_FileID is 3, the package is sent with FileID 4 and its results are filed under key 4.
        m_FileID = m_FileID + 1
        package.FileID = m_FileID
        ' The request XML is serialized before the CSV file is written. Neither depends on the
        ' other, but both must exist before Request is called.
        Dim strSendXml As String = Utility.CXmlSerializeUtility.GetSerializedXml(package, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

        ' Writes the user CSV to tmpFileName and hands resultList to the builder, which collects
        ' the per-user results that are later filed under the file ID.
        Utility.CMessageUtility.MakeUserPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, tmpFileName, _UserInfoCollection, resultList)

        myLogger.XmlLog("WriteUserByPackage_In", strSendXml)
        ' The attachment path is sent with the XML. ret is passed as the last argument.
        Dim strReply As String = Me.m_Req.Request("AppReqSetPackageData", oapi4RetCode, oapi5RetCodeOK, strSendXml, tmpFileName, ret)
        myLogger.XmlLog("WriteUserByPackage_Out", strReply)
        Me.m_Response = strReply
        myLogger.log(tmpFileName, "WriteUserByPackage_AttachmentFile", "")
        ' The results are stored under the file ID before the reply is checked, so an entry exists
        ' even when the device rejects the package.
        fileInfo.Add("RegistUserAuthSettingMsg", resultList)
        Me.m_HashTableFileID(Me.m_FileID) = fileInfo
        ' Success here only means the device accepted the package request. The reply does not show
        ' per-user results.
        If Utility.CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("SetPackageData", True, Me.GetMessageResource("UserSetting"))
        Else
          Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
          Me.GetOpenApiError()
          Me.log("SetPackageData", False, Me.GetMessageResource("UserSetting"))
          Return False
        End If

        Return True
      Catch ex As Exception
        Return False
      Finally
        ' executedCount is written on every exit path, including exceptions.
        executedCount = setAuthuserCount
        If File.Exists(tmpFileName) Then
          File.Delete(tmpFileName)
        End If
      End Try

    End Function


#End Region

#Region "UserSettingForPublic"
    ''' <summary>
    ''' Registers the device's public user from the authentication settings with a single
    ''' AppReqSetUserAuthSetting request, using different create-condition values from the append
    ''' path.
    ''' </summary>
    Public Function WritePublicUser() As Boolean

      ' If the public setting is off, nothing is sent and the method reports success.
      If isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
        Return True
      End If

      Dim oapi4RetCode As Integer = 0
      Dim oapi5RetCodeOK As Integer = 1000
      Dim boolOverWrite As Boolean = False
      Dim isAutoName As Boolean = True

      Try
        Dim userInfo As New DataObjectV69.Device.UserAuth.CUserInfo
        ' The message is built from Copy of PublicUserSetting placed into a new CUserInfo, rather
        ' than from the device model's object itself.
        userInfo.AuthUserSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
        Dim message_UserSetting As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, Me.m_MessageNamespace, Me.isSupportUserAuthAndTrack, Me.IsDeletePassword(Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
        ' The boolean pair is the opposite of the append path's, with boolOverWrite False and
        ' isAutoName True, both rendered as lower-case text.
        Dim requestUserSetting As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                                         m_AuthKey, _
                                                         boolOverWrite.ToString.ToLower, _
                                                         isAutoName.ToString.ToLower, _
                                                         m_LockKey, _
                                                         message_UserSetting)
        Me.myLogger.XmlLog("WritePublicUser" & "_In", requestUserSetting)
        Dim strReply As String = Me.m_Req.Request("AppReqSetUserAuthSetting", oapi4RetCode, oapi5RetCodeOK, requestUserSetting)
        Me.myLogger.XmlLog("WritePublicUser" & "_Out", strReply)
        Me.m_Response = strReply
        If Utility.CMessageUtility.IsAck(strReply, Me.m_MessageNamespace) Then
          Me.log("RegistPublicUserSetting", True)
        Else
          Try
            Me.m_Fault = CMessageUtility.GetFault(strReply, Me.m_MessageNamespace)
            Me.GetOpenApiError()
          Catch ex As Exception
          End Try
          Dim ErrorMessage As String = ""
          If Me.m_Fault IsNot Nothing Then
            ErrorMessage = Me.m_Fault.detail.Result.ErrorDetails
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

#End Region

    ''' <summary>
    ''' Maps an authentication type string to the delete-password flag passed to
    ''' GetAuthUserSettingMessage. For example, "Server" gives True and "Device" gives False.
    ''' </summary>
    Private Function IsDeletePassword(ByVal AuthType As DataObjectV69.Device.UserAuth.Parameter.CAuthMode) As Boolean
      Select Case AuthType.AuthType
        Case "Device"
          Return False
        ' The three non-device authentication types all select True.
        Case "MiddleServer", "Server", "None"
          Return True
      End Select
      ' Any AuthType string not listed above falls through to False, the same result as "Device".
      Return False
    End Function

  End Class
End Namespace
