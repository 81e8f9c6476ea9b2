' Reads a device's network-related settings one setting group at a time and copies each accepted
' reply into the target device's admin network settings. Each per-group method here builds an
' AppReqGetDeviceInfoDetail XML message with one RequestItem name and the session auth key, sends
' it through m_Req, and logs the raw request and reply. An acknowledged reply goes to a matching
' CMessageUtility setter that targets
' m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting. The parameterless
' GetNetworkSetting runs the groups in a fixed order and stops at the first failure, while the
' StringCollection overload only lists the step names in that same order. The steps share
' m_AuthKey, m_MessageNamespace, m_Response and m_Fault, so those fields reflect whichever step
' ran last.
Imports System
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.Xml.XPath

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV65

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.App
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.DeviceAuthenticationSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.DeviceBasicInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AuthSetting

Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Serializer
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger

Imports DRADEVIO.bt.psa.v4.Plugin.Interface
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Drawing.Imaging
Imports System.Reflection.Emit

Imports System.Security.Cryptography

Namespace SdkLibV65.ComSequence

    '----------------------------------------------------------------------------------------------
    ''' <summary>
    ''' CSdkSequenceクラス
    ''' </summary>
    '----------------------------------------------------------------------------------------------
    Partial Public MustInherit Class CSdkSequence

#Region "Declaration of member variables"

#End Region

#Region "Get/Set Method"
        ''' <summary>
        ''' Appends the names of the 26 steps that the parameterless GetNetworkSetting runs, in the
        ''' same order, without sending any request. Entries are added, not replaced, so calling
        ''' this twice on one collection lists every name twice. A Nothing collection raises
        ''' NullReferenceException at the first Add. If a step is added, removed or moved in the
        ''' other overload, this list has to be edited the same way to stay aligned.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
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
            ' These two names keep the GetDeviceInfoDetail prefix because the steps they stand for
            ' use it, even though they run inside the network-setting sequence.
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            appNameList.Add("GetNetworkSetting_AndroidPanel")

            ' Always True; the only way out without True is an exception thrown by Add.
            Return True
        End Function

        ''' <summary>
        ''' Runs all 26 network-setting reads in a fixed order and returns False at the first one
        ''' that fails, logging the aggregate step as failed; success is logged only after every
        ''' step returns True. Steps that finished before a failure have already handed their
        ''' replies to their setters, so a False result can leave NetworkSetting partly refreshed.
        ''' For example, if Ldap (the 7th step) fails, the six groups before it were processed and
        ''' the 19 after it are never requested.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean
            ' The failure log names only the aggregate step; which group failed shows in that
            ' step's _In/_Out XML logs and, for a refused reply, in m_Fault.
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
            If GetNetworkSetting_NetworkFax() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_Ntp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            ' OpenApi runs 14th, right after Ntp; a False from Ntp means this and every later call
            ' is skipped.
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
            ' A failure in either of these two differently named steps still stops the whole read
            ' and is logged under GetNetworkSetting.
            If GetDeviceInfoDetail_WebDav() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetDeviceInfoDetail_FaxSetting() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_SingleSignOnService() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            ' Last step; after it succeeds, m_Response holds the AndroidPanel reply, not a
            ' combined result of the sequence.
            If GetNetworkSetting_AndroidPanel() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            ' Reached only when every one of the 26 calls above returned True.
            log("GetNetworkSetting", True)
            Return True
        End Function

        ''' <summary>Sequence to obtain [Bonjour] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Bonjour() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Bonjour</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' Both expected codes are zero here and in every other read in this file; they go to
            ' m_Req.Request along with the message type name, which equals the root element of
            ' strRequest.
            Dim nExpectCompleted As Integer = 0

            ' Any exception from logging, sending or parsing is caught below and becomes False
            ' without setting m_Fault, so a caller cannot tell it from a device refusal by the
            ' return value alone.
            Try
                ' The request is logged before sending, so if Request throws, only this _In entry
                ' exists and no _Out entry follows it.
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", strRequest)
                ' The returned string is the raw XML reply that IsAck, GetFault and the setter
                ' each parse against m_MessageNamespace.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' The setter receives the reply and the device's NetworkSetting object as its
                    ' target; this is the only place in this method where device data is written.
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is assigned before GetOpenApiError is called, so the parsed fault is
                    ' already stored whatever that call does.
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Returning False here makes GetNetworkSetting stop before Filtering and every
                    ' later step, leaving none of the 26 groups processed.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' If Request itself threw, the m_Response assignment never ran, so m_Response
                ' still holds whatever reply the previous step left there.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [Filtering] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Filtering() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Filtering</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' Identical flow to Bonjour: only the RequestItem text, the two log tags and the
            ' setter differ, so a change to one of these reads usually belongs in all of them.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", strRequest)
                ' Sent under the same AppReqGetDeviceInfoDetail type as every other read here; the
                ' RequestItem element alone tells the device which group to return.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Filtering values are handed to their own setter, but the target is the same
                    ' NetworkSetting object that the Bonjour step filled just before.
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' A refusal here stops the sequence after one processed group, Bonjour, with
                    ' 24 groups still unrequested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception also yields False, but m_Fault keeps whatever an earlier refused
                ' step stored, so it may describe a different group.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [FtpClient] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_FtpClient() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>FtpClient</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            Dim nExpectCompleted As Integer = 0

            ' The reply check is the same as in the other reads: only an acknowledged reply is
            ' passed on; anything else is treated as a fault.
            Try
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", strRequest)
                ' The call blocks until the device answers or Request throws; no retry is made
                ' here, so one failed exchange ends the whole sequence.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Passes the FtpClient reply to its setter; the reply is stored in m_Response
                    ' first, so it stays readable even if the setter throws.
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Stops GetNetworkSetting with Bonjour and Filtering already processed and
                    ' Ftpd onward skipped.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception object is not logged or kept; only the XML logs written before the
                ' failure remain as a trace.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [Ftpd] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Ftpd() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Ftpd</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' The request text embeds m_AuthKey as is through String.Format; every read in this
            ' file sends the same key.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", strRequest)
                ' m_Req is shared by all steps, and the sequence calls them one after another,
                ' never in parallel.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Ftpd values go to the same NetworkSetting target; running this method on its
                    ' own, outside GetNetworkSetting, updates only this group.
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Fourth step: a refusal here leaves three groups processed and 22
                    ' unrequested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Swallowed exceptions make this return False just like a refused reply, so
                ' GetNetworkSetting logs the same failure for both.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [Ipp] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Ipp() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Ipp</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' Expected codes stay zero here too; nothing in this method reads them back after the
            ' call.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", strRequest)
                ' The _In and _Out log tags bracket this call, so a log with Ipp_In but no Ipp_Out
                ' points at a failure inside Request.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Ipp values go to their own setter; the setter reads the reply with the same
                    ' namespace used by IsAck just above.
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Fifth step: a refusal here leaves Bonjour through Ftpd processed and Http
                    ' onward unrequested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' On exception, m_Response may already hold this step's reply if the failure came
                ' after the assignment, for example inside IsAck or the setter.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [Http] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Http() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Http</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' Same request shape as the other reads; only the RequestItem Http selects this group
            ' on the device.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Http_In", strRequest)
                ' The reply is kept whole in m_Response, which is overwritten by each step, so
                ' only the latest reply survives the sequence.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Http_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Http values go to their setter with the device's NetworkSetting object; on a
                    ' refusal this line is skipped and no Http data is written.
                    CMessageUtility.SetDeviceNetworkSetting_Http(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Sixth step: a False here means the five earlier groups were processed and
                    ' the 20 later ones were not requested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Caught exceptions end this step with no fault recorded and no entry from the
                ' aggregate log beyond its failure line.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [Ldap] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Ldap() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Ldap</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' This read follows Http in the sequence and is reached only if all six earlier steps
            ' returned True.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ldap_In", strRequest)
                ' Sends the Ldap request; the reply's acknowledgement is judged by
                ' CMessageUtility.IsAck, not by the expected codes declared above.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Ldap values go to their own setter; the target object is shared, so a setter
                    ' for one group and one for another both work on the same NetworkSetting
                    ' instance.
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Seventh step: six groups already processed and 19 later groups never
                    ' requested when this returns False.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The same catch-all as the other reads: any exception, whatever its cause,
                ' becomes a plain False.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [Lpr] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Lpr() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Lpr</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' Lpr is the eighth read; its request differs from the others only in the RequestItem
            ' text.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Lpr_In", strRequest)
                ' The message type name passed here must stay in step with the root element built
                ' above, as it does in every read in this file.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Passes the acknowledged Lpr reply to its setter; nothing is written for this
                    ' group when the reply is not acknowledged.
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Returning False here leaves seven groups processed and MailReceive through
                    ' AndroidPanel unrequested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception after m_Response was set leaves the Lpr reply there, while m_Fault
                ' still holds an earlier fault or its prior value.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [MailReceive] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_MailReceive() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>MailReceive</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' MailReceive is the ninth read; MailReceiveSmtp, a separate RequestItem, follows it
            ' as its own step.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", strRequest)
                ' Each read opens its own request, so MailReceive and MailReceiveSmtp are fetched
                ' in two separate exchanges with the device.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' MailReceive values go to their setter; the reply and namespace are the same
                    ' values IsAck just checked.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Ninth step: a refusal here stops the sequence with eight groups processed
                    ' and 17 unrequested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are not rethrown, so a caller of this method alone must check the
                ' Boolean result to notice a failure.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [MailReceiveSmtp] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>MailReceiveSmtp</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' Tenth read in the sequence, run only when MailReceive has succeeded.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", strRequest)
                ' Same channel, type name and zero expected codes as every read here; only the
                ' RequestItem value changes.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' The MailReceiveSmtp setter is separate from the MailReceive one, though both
                    ' write into the same NetworkSetting object.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Tenth step: a False here leaves nine groups processed and 16 unrequested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' No cleanup is needed on exception because nothing in this method opens
                ' resources; it simply returns False.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [MailSend] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_MailSend() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>MailSend</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' MailSend is the eleventh read and follows the two mail-receive steps.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailSend_In", strRequest)
                ' The call waits for the device's reply; its XML is logged right after under the
                ' MailSend_Out tag.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_MailSend_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' MailSend values go to their setter only after IsAck confirms the reply; a
                    ' refused reply writes nothing for this group.
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Eleventh step: ten groups processed and 15 unrequested when this returns
                    ' False.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The catch covers logging as well, so a failure in XmlLog also ends this step
                ' with False.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [NetworkFax] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_NetworkFax() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>NetworkFax</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' NetworkFax is the twelfth read in the order GetNetworkSetting uses.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", strRequest)
                ' Sends the NetworkFax request under the shared message type; the RequestItem
                ' alone selects the group.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' NetworkFax values go to their setter; FaxSetting, read later in the sequence
                    ' through GetDeviceInfoDetail_FaxSetting, is a separate step.
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Twelfth step: eleven groups processed and 14 unrequested when this returns
                    ' False.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Returns False for any exception; m_Fault is left unchanged, as in every read in
                ' this file.
                Return False
            End Try
        End Function

        ''' <summary>Sequence to obtain [Ntp] items from a device.</summary>
        ''' <returns>Return True is succeeded.</returns>
        Public Function GetNetworkSetting_Ntp() As Boolean
            ' Create request message.
            Dim strRequest As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                     & "<RequestItem>Ntp</RequestItem>" _
                                                     & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                     & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Set expect response code.
            Dim nExpectAccepted As Integer = 0
            ' Ntp is the thirteenth of the 26 reads, the middle of the sequence.
            Dim nExpectCompleted As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ntp_In", strRequest)
                ' Sends the Ntp request; like every other read, it reuses the auth key without
                ' refreshing it between steps.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nExpectAccepted, nExpectCompleted, strRequest)
                myLogger.XmlLog("GetNetworkSetting_Ntp_Out", strResponse)

                ' Set the response to the return parameter.
                m_Response = strResponse

                ' If the response is "OK", set relevant values to the setting info.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Ntp values go to their setter with the device's NetworkSetting object as
                    ' target.
                    CMessageUtility.SetDeviceNetworkSetting_Ntp(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' Thirteenth step: a refusal leaves 12 groups processed and 13 groups,
                    ' starting with OpenApi, never requested.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' As in the other reads, an exception yields False with no fault recorded, and
                ' GetNetworkSetting then stops before OpenApi.
                Return False
            End Try
        End Function

#End Region

    End Class
End Namespace
