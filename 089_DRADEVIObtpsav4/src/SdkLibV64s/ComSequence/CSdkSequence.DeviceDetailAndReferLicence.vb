' Reads firmware version, WebDAV, admin, security and refer-licence details from the device, and
' writes refer-licence settings back to it. Every method follows the same pattern: it builds an
' XML request carrying m_AuthKey, logs it, sends it through m_Req.Request, and stores the raw
' reply in m_Response. It then checks the reply with CMessageUtility.IsAck. An acknowledged reply
' is parsed into a branch of m_targetDevice.DeviceDataB02. A rejected reply is copied into m_Fault
' and passed to GetOpenApiError. Any exception is swallowed and reported only as a False return,
' so callers must check each Boolean result.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV64s.ComSequence
    Partial Public MustInherit Class CSdkSequence


        ''' <summary>
        ''' Event typed by NowExcutingStatusEventHandler that callers of this partial class can
        ''' subscribe to.
        ''' </summary>
        Public Event NowExcutingStatus As NowExcutingStatusEventHandler





        ''' <summary>
        ''' Asks the device for its Version detail and, on an acknowledged reply, fills
        ''' DeviceGeneralInfo under DeviceDataB02 and refreshes m_ProductName. Returns False on a
        ''' rejected reply, on a parse failure or on any exception. Only the rejected-reply path
        ''' fills m_Fault.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean
            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                                                  "<RequestItem>Version</RequestItem>" + _
                                                                  "<OperatorInfo>" + _
                                                                  "<AuthKey>{0}</AuthKey>" + _
                                                                  "</OperatorInfo>" + _
                                                                "</AppReqGetDeviceInfoDetail>", m_AuthKey)

                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", sendMessageHeader)
                ' Both timeOut and timeToRetry are passed as 0, as in every request in this class.
                ' The reply is a string, and every later decision is made from it.
                Dim receiveResult As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' A parse failure returns False without touching m_Fault or LastError, so the
                    ' caller cannot tell it apart from an exception.
                    If Not CMessageUtility.SetFwVersion(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    End If

                    ' Copies whatever ProductName the general info object holds after the parse,
                    ' so m_ProductName follows the object just filled from this reply.
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    ' The fault is read from the same reply string. GetOpenApiError then works
                    ' from m_Fault, so these two calls must stay in this order.
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions from building, sending or parsing all end here as a bare False, with
                ' no log entry and no LastError.
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' Requests the WebDav detail item and stores the enable flag in NetworkSetting under
        ''' DeviceDataB02.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                                                    "<RequestItem>WebDav</RequestItem>" + _
                                                                    "<OperatorInfo>" + _
                                                                    "<AuthKey>{0}</AuthKey>" + _
                                                                    "</OperatorInfo>" + _
                                                                "</AppReqGetDeviceInfoDetail>", m_AuthKey)
                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then

                    ' The result of SetWebDavSettingEnable is not checked, so an acknowledged
                    ' reply returns True whatever the parse yields.
                    CMessageUtility.SetWebDavSettingEnable(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the Admin item of the permanent settings into PermanentSetting.Admin. Unlike the
        ''' two methods above, it writes a log() entry on both success and failure.
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean

            Try

                'Creating Request Message
                Dim sendMessageHeader As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{0}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<RequestItem>Admin</RequestItem>" + _
                                                                "</AppReqGetDevicePermanentSetting>", m_AuthKey)

                'Send Request
                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetAdminPermanentSetting_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' A parse failure returns False before either log() call runs, so no log()
                    ' entry is written for that case.
                    If Not CMessageUtility.SetAdminPermanentSetting(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Return False
                    End If

                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAdminPermanentSetting", False)
                    ' LastError is set to GETCONFIG only for a rejected reply, not for a parse
                    ' failure or an exception.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

            Catch ex As Exception
                ' An exception is logged as a failure but leaves LastError unchanged.
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the Security item of the permanent settings into PermanentSetting.Security. It
        ''' writes no log() entry and sets no LastError.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean
            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                               "<OperatorInfo>" + _
                                               "<AuthKey>{0}</AuthKey>" + _
                                               "</OperatorInfo>" + _
                                                               "<RequestItem>Security</RequestItem>" + _
                                                               "</AppReqGetDevicePermanentSetting>", m_AuthKey)

                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    If Not CMessageUtility.SetSecuritySetting(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
            ' When the device does not support refer licences, the method reports success without
            ' sending anything, so callers can run it unconditionally.
            If IsSupportReferLicence() = False Then
                Return True
            End If

            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                               "<OperatorInfo>" + _
                                               "<AuthKey>{0}</AuthKey>" + _
                                               "</OperatorInfo>" + _
                                                               "<RequestItem>ReferLicence</RequestItem>" + _
                                                               "</AppReqGetDevicePermanentSetting>", m_AuthKey)

                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", receiveResult)
                m_Response = receiveResult

                Dim ret As Integer
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' The existing setting is replaced by a new CReferLicenceSetting before
                    ' parsing, so groups read on an earlier call cannot survive into this result.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New Device.AdminSetting.Permanent.CReferLicenceSetting
                    ' ret holds the parse result, but the method returns True after an
                    ' acknowledged reply whatever value ret takes.
                    ret = CMessageUtility.SetReferLicenceSetting(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' A rejected reply is not treated as failure: the fault is recorded and the
                    ' method still returns True. The inner Try sets LastError to
                    ' GET_REFERLICENCESETTING only when GetFault or GetOpenApiError itself throws.
                    Try
                        m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                        GetOpenApiError()
                        ' 認証されていない場合
                        ' 新規初期化機の場合だと思われる
                    Catch ex As Exception
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If


            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
        ''' <summary>
        ''' Sends the refer-licence setting held in DeviceData back to the device. It reads
        ''' DeviceData, while GetDevicePermanentSetting_ReferLicence fills DeviceDataB02. It returns
        ''' True without sending when the device lacks support.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            If IsSupportReferLicence() = False Then
                Return True
            End If

            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            Dim timeToRetry As Integer = 0


            ' A missing setting, a missing group list or an empty group list all count as nothing
            ' to write and return True. The checks run in this order so that each one can safely
            ' dereference the object the previous check confirmed.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            ' The setting is turned into XML first. The request places OperatorInfo, LockKey,
            ' RequestItem and then that XML inside the root element named by cgiName, and the
            ' LockKey value is whatever m_LockKey holds at this moment.
            Try
                'get xml for ReferLicenceSetting

                Dim xmlReferLicenceSetting As String = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, _
                                                                    m_MessageNamespace)
                ' Creating Request Message
                Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{1}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<LockKey>{2}</LockKey>" + _
                                                                "<RequestItem>ReferLicence</RequestItem>" + _
                                                                "{3}" + _
                                                                "</{0}>", _
                                                                cgiName, _
                                                                m_AuthKey, _
                                                                m_LockKey, _
                                                                xmlReferLicenceSetting)
                ' Send Request
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", sendMessageHeader)
                ' The same cgiName string is used both as the request name and as the XML root
                ' element, so the two cannot drift apart.
                Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", receiveResult)
                m_Response = receiveResult

                '4.Check Result
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' Success is logged under WriteReferLicenceSetting rather than the method
                    ' name.
                    log("WriteReferLicenceSetting", True)
                Else
                    ' A rejected write records the fault and returns False, but leaves LastError
                    ' unchanged.
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteReferLicenceSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' An exception from serialising, sending or checking the reply is logged as a
                ' failure and returns False.
                log("WriteReferLicenceSetting", False)
                Return False
            End Try

            Return True
        End Function


    End Class


End Namespace
