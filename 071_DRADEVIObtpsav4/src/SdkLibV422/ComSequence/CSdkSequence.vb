' Runs one target device through a request/response protocol. Each public function formats a
' request XML string, logs it, sends it through m_Req.Request and keeps the reply in m_Response.
' It then uses CMessageUtility to test for an Ack and either parses the reply into the device
' model or records the fault. The read functions fill m_targetDevice.DeviceDataB02 and
' m_SupportApiList, and the write functions serialise parts of m_targetDevice.DeviceData and send
' them under m_LockKey. GetSupportMessage has to run before the functions that consult its API
' list, and EnterDeviceLock before the writes and ExitDeviceLock that embed its key.
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComConst


Namespace SdkLibV422.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region " Declarations "
        ''' <summary>
        ''' Device model shared by all functions: the GetDeviceInfo, GetDefault and
        ''' GetDeviceInfoDetail functions write parsed results into its DeviceDataB02 tree, while
        ''' the Write functions read the values to send from its DeviceData tree, and
        ''' WriteAbbrScanSetting reads both trees.
        ''' </summary>
        Protected m_targetDevice As CDevice
        ''' <summary>
        ''' Transport used by every function; Request takes the request name, the offset and
        ''' maxCount values (zero in every call here) and the request XML, and returns the response
        ''' XML that is then tested with CMessageUtility.IsAck.
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_Req As AppRequest.AppRequest
        ''' <summary>
        ''' Raw XML of the most recent response, overwritten by each function once its Request call
        ''' returns; if Request throws, the previous response stays here.
        ''' </summary>
        Protected m_Response As String

        ''' <summary>
        ''' Placed in the OperatorInfo/AuthKey element of every request except
        ''' AppReqGetSupportMessage.
        ''' </summary>
        Protected m_AuthKey As String
        ''' <summary>
        ''' Set from the AppReqEnterDeviceLock reply and embedded in every permanent-setting and
        ''' device-info write as well as in AppReqExitDeviceLock; EnterDeviceLock resets it to an
        ''' empty string first, so a failed lock attempt leaves it empty rather than holding an
        ''' earlier key.
        ''' </summary>
        Protected m_LockKey As String

        ''' <summary>
        ''' Supplies the Major and Minor values of the Version element in the
        ''' AppReqGetSupportMessage and AppReqGetLogStatus requests.
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_OapVersion As ExVersion
        ''' <summary>
        ''' Passed to every CMessageUtility call, so Ack checks, fault extraction, response parsing
        ''' and message building all resolve elements in the same namespace.
        ''' </summary>
        Protected m_MessageNamespace As String
        ''' <summary>
        ''' Fault parsed from the latest non-Ack response; none of these functions clears it on
        ''' success or on an exception, so after a False return it may describe an earlier failure
        ''' instead of the current one.
        ''' </summary>
        Protected m_Fault As Data.CFault

        ''' <summary>
        ''' Receives request and response XML under In and Out labels built from the function name;
        ''' ExitDeviceLock writes no XML log entries.
        ''' </summary>
        Protected myLogger As ILogger

        ''' <summary>Device ProductName</summary>
        Protected m_ProductName As String

#End Region


#Region "General"

        ''' <summary>Acquires SupportMessage</summary>
        ''' <returns>Processing result</returns>
        Public Function GetSupportMessage() As Boolean

            ' offset and maxCount stay zero and are only handed through to m_Req.Request, here and
            ' in every other function.
            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try

                ' Carries only the protocol version and no OperatorInfo or AuthKey.
                Dim xml_In As String = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>",
                                                 m_OapVersion.Major, m_OapVersion.Minor)
                ' The request is logged before it is sent, so a send that throws still leaves the
                ' outgoing XML in the log.
                myLogger.XmlLog("GetSupportMessage_In", xml_In)

                Dim xml_Out As String = m_Req.Request("AppReqGetSupportMessage", offset, maxCount, xml_In)

                m_Response = xml_Out

                myLogger.XmlLog("GetSupportMessage_Out", xml_Out)

                'Acquire the processing result

                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("GetSupportFunction", True)

                    ' A fresh collection replaces any earlier list, so calling this again drops
                    ' names the latest response no longer lists; GetLogStatus and
                    ' GetDeviceInfo_ExtensionFunction test it with StringCollection.Contains,
                    ' which compares case-sensitively.
                    m_SupportApiList = New System.Collections.Specialized.StringCollection()
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
                Else
                    log("GetSupportFunction", False)

                    'Acquires the Fault information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                'nothing to do.
                Return False
            End Try
            ' Reached only after an Ack whose supported-message list was stored; an exception
            ' anywhere above, including in logging or parsing, returns False without setting
            ' m_Fault or logging.
            Return True
        End Function

        ''' <summary>Acquires LogStatus</summary>
        ''' <returns>Processing result</returns>
        Public Function GetLogStatus() As Boolean
            ' Judge AppReqGetLogStatus is supported API list
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                ' When the device does not list AppReqGetLogStatus, no request is sent and the
                ' call reports success; because this reads m_SupportApiList, GetSupportMessage
                ' must have run first.
                Return True
            End If

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                'make request xml then send
                Dim xml_In As String = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>",
                                                        m_AuthKey,
                                                     m_OapVersion.Major, m_OapVersion.Minor)

                myLogger.XmlLog("GetLogStatus_In", xml_In)

                Dim xml_Out As String = m_Req.Request("AppReqGetLogStatus", offset, maxCount, xml_In)
                ' Unlike GetSupportMessage, the response is logged before it is stored in
                ' m_Response.
                myLogger.XmlLog("GetLogStatus_Out", xml_Out)

                m_Response = xml_Out

                'Acquire the processing result
                m_LogStatusString = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                ' m_LogStatusString is parsed before the Ack check, so it is refreshed even when
                ' the reply is a fault. On an Ack, Full always fails; NearFull fails only when
                ' m_AbortWithAuditLogNearFull is True; any other value, including an empty or
                ' missing status, logs success and returns True. For example, NearFull with the
                ' flag False matches the empty branch and reaches the final Return True without a
                ' log entry.
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    ' String.Equals on the literal is ordinal and case-sensitive, so a status of
                    ' full or FULL falls through to the success branch.
                    If "Full".Equals(m_LogStatusString) Then
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(m_LogStatusString) Then
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(m_LogStatusString) Then
                        ' Nothing
                    Else
                        log("GetLogStatus", True)
                        Return True
                    End If
                Else
                    ' A non-Ack is logged under the same GetLogStatus label as success and is told
                    ' apart only by the flag.
                    log("GetLogStatus", False)

                    'Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception

                Return False
            End Try

            ' Reached only through the NearFull case when m_AbortWithAuditLogNearFull is False.
            Return True
        End Function

        ''' <summary>EnterDeviceLock</summary>
        ''' <returns>Processing result</returns>
        Public Function EnterDeviceLock() As Boolean
            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", m_AuthKey, 60)

            ' The request XML above is built outside the Try block; it asks for a DownloadLock
            ' with PackageEntryFlg Package and passes the literal 60 as TimeOut.
            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                myLogger.XmlLog("EnterDeviceLock_In", xml_In)
                ' Send request XML
                m_LockKey = ""

                ' m_LockKey was emptied just above, so if Request throws, the function returns
                ' False with no key left over from a previous lock.
                Dim xml_Out As String = m_Req.Request("AppReqEnterDeviceLock", offset, maxCount, xml_In)

                myLogger.XmlLog("EnterDeviceLock_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    ' The key is read from m_Response, which holds the same text as xml_Out at
                    ' this point.
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    ' Unlike the read and write functions, this failure path passes the fault's
                    ' ErrorDetails to log and does not call GetOpenApiError.
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If

                ' An Ack that yields no lock key still counts as failure. m_Fault is not set on
                ' this path, so no fault details are logged.
                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    log("EnterDeviceLock", False)
                    Return False
                End If

                ' Success is logged only after both the Ack and a non-empty key have been
                ' confirmed.
                log("EnterDeviceLock", True)
            Catch ex As Exception

                'nothing to do.
                Return False
            End Try

            Return True
        End Function

        ''' <summary>ExitDeviceLock</summary>
        ''' <returns>Processing result</returns>
        Public Function ExitDeviceLock() As Boolean
            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", m_AuthKey, m_LockKey)

            ' Sends whatever m_LockKey holds, which is empty when no lock key was obtained;
            ' nothing in this function clears the key after release.
            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqExitDeviceLock", offset, maxCount, xml_In)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("ExitDeviceLock", True)
                Else
                    ' On a non-Ack the fault is stored, but GetOpenApiError is not called and only
                    ' the failure flag is logged.
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "GetDeviceInfo"

        ''' <summary>GetDeviceInfo SupportFunction</summary>
        ''' <returns>Processing result</returns>
        Public Function GetDeviceInfo_SupportFunction() As Boolean
            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqGetDeviceInfo", offset, maxCount, xml_In)

                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    ' SetSupportFunction parses the reply into DeviceDataB02's SupportFunction
                    ' object; a False from the parser fails the whole call without setting m_Fault
                    ' or logging, because the reply itself was an Ack.
                    If Not CMessageUtility.SetSupportFunction(xml_Out,
                                                             m_MessageNamespace,
                                                             m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then Return False

                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    ' m_Fault is filled from the reply before GetOpenApiError runs, the same order
                    ' used by every read and write function that calls it.
                    Return False
                End If

            Catch ex As Exception

                Return False
            End Try
            ' True means the device acknowledged and the support-function data was parsed into the
            ' model.
            Return True
        End Function

        ''' <summary>GetDeviceInfo ExtensionFunction</summary>
        ''' <returns>Processing result</returns>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            ' Judge AppReqGetEnableFunctionInfo and AppReqGetEnableFunctionInfo2 is active
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") AndAlso
                Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
                ' Either of the two enable-function APIs is enough to proceed. For example, a list
                ' holding only AppReqGetEnableFunctionInfo2 still sends the request, and the call
                ' is skipped and reported as success only when both names are absent.
                Return True
            End If

            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqGetDeviceInfo", offset, maxCount, xml_In)

                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    ' Parsed extension-function data lands in DeviceDataB02's
                    ' DeviceDetailInfo.ExtensionFunction; a parser failure returns False with
                    ' m_Fault unchanged.
                    If Not CMessageUtility.SetExtensionFunction(xml_Out,
                                                                m_MessageNamespace,
                                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then Return False

                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception

                Return False
            End Try
            ' Like the other read functions, this logs nothing through log on any path, only the
            ' XML in and out.
            Return True
        End Function

        ''' <summary>GetDeviceInfo DefaluatSendSetting</summary>
        ''' <returns>Processing result</returns>
        Public Function GetDefault_Send() As Boolean
            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", m_AuthKey)

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                myLogger.XmlLog("GetDefault_Send_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqGetDefaultSetting", offset, maxCount, xml_In)

                myLogger.XmlLog("GetDefault_Send_Out", xml_Out)

                ' This request targets AppReqGetDefaultSetting rather than AppReqGetDeviceInfo,
                ' and its parsed send-job defaults are stored under
                ' DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob rather than under
                ' DeviceAdminSetting.
                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    'Set the Send Default Setting(BEFORE)
                    If Not CMessageUtility.SetDefaultSendJobSendConfiguration(xml_Out,
                                                                              m_MessageNamespace,
                                                                              m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) Then Return False

                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            ' A parser failure on an Ack returns False before this point with m_Fault unchanged.
            Return True
        End Function

        ''' <summary>GetDeviceInfo Option</summary>
        ''' <returns>Processing result</returns>
        Public Function GetDeviceInfo_Option() As Boolean
            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqGetDeviceInfo", offset, maxCount, xml_In)

                myLogger.XmlLog("GetDeviceInfo_Option_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    ' The Option item is parsed into DeviceDataB02's
                    ' DeviceDetailInfo.LoadingOption.
                    If Not CMessageUtility.SetOption(xml_Out,
                                                           m_MessageNamespace,
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then Return False

                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception

                Return False
            End Try
            Return True
        End Function

#End Region

#Region "GetDeviceInfoDetail"

        ''' <summary>GetDeviceInfoDetail MarketArea</summary>
        ''' <returns>Processing result</returns>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean
            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqGetDeviceInfoDetail", offset, maxCount, xml_In)

                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    ' The market area is written into DeviceGeneralInfo, the same property path
                    ' that GetDeviceInfoDetail_System fills with the product name.
                    If Not CMessageUtility.SetMarketArea(xml_Out,
                                                  m_MessageNamespace,
                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then Return False

                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>GetDeviceInfoDetail System</summary>
        ''' <returns>Processing result</returns>
        Public Function GetDeviceInfoDetail_System() As Boolean
            ' Make request XML to send
            Dim xml_In As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqGetDeviceInfoDetail", offset, maxCount, xml_In)

                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then

                    ' The product name is copied into m_ProductName only after SetProductName
                    ' reports success, by reading it back from DeviceGeneralInfo; on a parser
                    ' failure m_ProductName keeps its previous value.
                    If CMessageUtility.SetProductName(xml_Out,
                                                   m_MessageNamespace,
                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then

                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName

                    Else
                        Return False
                    End If
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
#End Region


#Region "Write PermanentSetting"

        ''' <summary>WriteAdminPermanentSetting</summary>
        ''' <returns>Processing result</returns>
        Public Function WriteAdminPermanentSetting() As Boolean

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            ' A missing Admin section means nothing is sent and the call counts as success. The
            ' check sits outside the Try, so a Nothing earlier in this property chain throws to
            ' the caller instead of returning False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then Return True

            Try
                ' The S/MIME IsCondition flag from the network settings goes to the message
                ' builder together with the Admin settings, so the Admin XML depends on both.
                Dim xmlAdmin As String = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, m_MessageNamespace,
                                                                         m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)
                ' Make request XML to send
                Dim xml_In As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                                      m_AuthKey, m_LockKey, xmlAdmin)

                myLogger.XmlLog("WriteAdminPermanentSetting_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, maxCount, xml_In)

                myLogger.XmlLog("WriteAdminPermanentSetting_Out", xml_Out)

                ' m_Response holds this reply after either outcome of the Ack check below.
                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' Any exception from message building, logging or the request is logged as a
                ' failure here; the catch blocks of the read functions log nothing.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>WriteSystemSetting</summary>
        ''' <returns>Processing result</returns>
        Public Function WriteSystemSetting() As Boolean

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            ' Same guard and outcome as WriteAdminPermanentSetting, here on SystemPermanentSetting
            ' and likewise outside the Try.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then Return True

            Try
                ' Built from the DeviceData tree, not from the DeviceDataB02 values the read
                ' functions fill.
                Dim xmlSystem As String = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)

                ' Make request XML to send
                Dim xml_In As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                                       m_AuthKey, m_LockKey, xmlSystem)

                myLogger.XmlLog("WriteSystemSetting_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, maxCount, xml_In)

                myLogger.XmlLog("WriteSystemSetting_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("WriteSystemSetting", True)
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteSystemSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteSystemSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>WriteDeviceGeneralSetting</summary>
        ''' <returns>Processing result</returns>
        Public Function WriteDeviceGeneralSetting() As Boolean

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            ' Although its request item is also System, this write goes to
            ' AppReqSetDeviceInfoDetail rather than AppReqSetDevicePermanentSetting and sends
            ' DeviceData's DeviceGeneralInfo.
            If m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then Return True

            Try
                Dim xmlSystem As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)

                ' Make request XML to send
                Dim xml_In As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                                       m_AuthKey, m_LockKey, xmlSystem)

                myLogger.XmlLog("WriteDeviceGeneralSetting_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqSetDeviceInfoDetail", offset, maxCount, xml_In)

                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", xml_Out)

                ' m_Response holds this reply after either outcome of the Ack check below.
                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("WriteDeviceGeneralSetting", True)
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteDeviceGeneralSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteDeviceGeneralSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>WriteScanSetting</summary>
        ''' <returns>Processing result</returns>
        Public Function WriteScanSetting() As Boolean

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            ' Sends the full Scan section from DeviceData; WriteAbbrScanSetting uses the same
            ' request name and item with a message built differently.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then Return True

            Try

                Dim xmlScan As String = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                ' Make request XML to send
                Dim xml_In As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                                      m_AuthKey, m_LockKey, xmlScan)

                myLogger.XmlLog("WriteScanSetting_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, maxCount, xml_In)

                myLogger.XmlLog("WriteScanSetting_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteScanSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>WriteAbbrScanSetting</summary>
        ''' <returns>Processing result</returns>
        Public Function WriteAbbrScanSetting() As Boolean

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            ' Guarded on the same DeviceData Scan section as WriteScanSetting.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then Return True

            Try

                ' The message builder receives both the DeviceData and the DeviceDataB02 Scan
                ' sections.
                Dim xmlScan As String = CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                ' An empty message means there is nothing to send, so no request is made and the
                ' call succeeds. Length is read directly, so a Nothing from the builder throws, is
                ' caught, and returns False.
                If xmlScan.Length = 0 Then
                    Return True
                End If
                ' Make request XML to send
                Dim xml_In As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                                      m_AuthKey, m_LockKey, xmlScan)

                myLogger.XmlLog("WriteAbbrScanSetting_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, maxCount, xml_In)

                myLogger.XmlLog("WriteAbbrScanSetting_Out", xml_Out)

                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteScanSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>WriteFaxSetting</summary>
        ''' <returns>Processing result</returns>
        Public Function WriteFaxSetting() As Boolean

            Dim offset As Integer = 0
            Dim maxCount As Integer = 0

            ' A missing Fax section skips the request and returns True, matching the other writes.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then Return True

            Try

                Dim xmlFax As String = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace)
                ' Make request XML to send
                Dim xml_In As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                                      m_AuthKey, m_LockKey, xmlFax)

                myLogger.XmlLog("WriteFaxSetting_In", xml_In)

                ' Send request XML
                Dim xml_Out As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, maxCount, xml_In)

                myLogger.XmlLog("WriteFaxSetting_Out", xml_Out)

                ' m_Response holds this reply after either outcome of the Ack check below.
                m_Response = xml_Out

                ' Acquire the processing result
                If CMessageUtility.IsAck(xml_Out, m_MessageNamespace) Then
                    log("WriteFaxSetting", True)
                Else
                    ' Acquire the Error detail information
                    m_Fault = CMessageUtility.GetFault(xml_Out, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteFaxSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteFaxSetting", False)
                Return False
            End Try
            ' True only after the device acknowledged the Fax section sent with the current
            ' m_LockKey.
            Return True
        End Function
#End Region

    End Class

End Namespace
