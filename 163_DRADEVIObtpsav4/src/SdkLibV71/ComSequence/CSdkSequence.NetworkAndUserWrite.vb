' Writes configuration from the target device's stored data back to the device: the network
' sections (TCP/IP general, its IPsec policy variant, TCP socket, web service, single sign-on,
' Windows network, WebDAV) and user authentication entries. Most methods follow one path: a
' CMessageUtility builder turns part of m_targetDevice into an XML fragment, String.Format wraps
' it with m_AuthKey and m_LockKey, the body is logged and sent through m_Req.Request, and the raw
' reply lands in m_Response. A method returns True only when CMessageUtility.IsAck accepts the
' reply; otherwise it parses the reply into m_Fault, calls GetOpenApiError and returns False, and
' any exception also becomes False. Users are written either one request per appended user or as a
' single package request carrying a CSV attachment, whose data is kept in m_HashTableFileID under
' an incremented m_FileID. All methods read shared fields (keys, namespace, target device, request
' object), so those must be set before any write is called.
Imports System.Linq
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.OpenApiFunction
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Write"
        ''' <summary>
        ''' Write TcpipGeneral
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpipGeneral() As Boolean

            ' Both error numbers start at zero and are handed to m_Req.Request with the body;
            ' nothing in this method reads them afterward, so the Boolean result depends only on
            ' the reply.
            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 0
            Try

                ' The builder gets the primary NetworkSetting, the namespace, and the result of
                ' Copy on the DeviceDataB02 network setting; the IPsec variant below passes the
                ' B02 setting itself instead.
                Dim tcpipGeneralBodyMessage As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy)

                ' The builder output is placed inside a TcpipGeneral element here, while the
                ' TcpSocket, WebService, SingleSignOnService and WebDav writers insert their
                ' fragment bare, so keep each template matched to what its builder emits.
                Dim strReqBody As String = String.Format( _
                                                  "<AppReqSetDeviceInfoDetail>" _
                                                  + "<RequestItem>TcpipGeneral</RequestItem>" _
                                                  + "<OperatorInfo>" _
                                                  + "<AuthKey>{0}</AuthKey>" _
                                                  + "</OperatorInfo>" _
                                                  + "<LockKey>{1}</LockKey>" _
                                                  + "<TcpipGeneral>{2}</TcpipGeneral>" _
                                                  + "</AppReqSetDeviceInfoDetail>" _
                                                  , m_AuthKey _
                                                  , m_LockKey _
                                                  , tcpipGeneralBodyMessage _
                                                )

                ' The request body is logged before sending and the reply after, so a request that
                ' throws in m_Req.Request leaves only the _In entry.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", strReqBody)
                ' If Request throws, control jumps to the outer Catch, m_Response is not updated
                ' and keeps the previous call's reply.
                Dim strBody As String = m_Req.Request("AppReqSetDeviceInfoDetail", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", strBody)
                ' m_Response is set before the ack check, so callers can inspect the raw reply
                ' after either a True or a False result.
                m_Response = strBody

                ' Only an ack counts as success; any other reply, including an empty one that
                ' IsAck rejects, takes the fault path.
                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                    Return True
                Else

                    ' Fault parsing is guarded separately so a malformed reply still ends in a
                    ' failure log and False; if GetFault throws, m_Fault is not assigned and still
                    ' holds whatever an earlier call left.
                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        ' GetOpenApiError runs only after m_Fault has been assigned from this
                        ' reply.
                        GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    log("WriteNetworkTcpipGeneral", False)
                    Return False

                End If

            Catch ex As Exception
                ' Exceptions from building the message (for example a missing NetworkSetting) also
                ' land here, where no fault is parsed and GetOpenApiError is not called.
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the same TcpipGeneral request item as WriteNetworkTcpipGeneral but with the body
        ''' from the IPsec policy builder, and it logs under the same WriteNetworkTcpipGeneral tags,
        ''' so log entries from the two methods look alike.
        ''' </summary>
        Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean

            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 0
            Try

                ' Unlike the plain TcpipGeneral writer, the B02 network setting is passed directly
                ' rather than through Copy.
                Dim tcpipGeneralBodyMessage As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Dim strReqBody As String = String.Format( _
                                                  "<AppReqSetDeviceInfoDetail>" _
                                                  + "<RequestItem>TcpipGeneral</RequestItem>" _
                                                  + "<OperatorInfo>" _
                                                  + "<AuthKey>{0}</AuthKey>" _
                                                  + "</OperatorInfo>" _
                                                  + "<LockKey>{1}</LockKey>" _
                                                  + "<TcpipGeneral>{2}</TcpipGeneral>" _
                                                  + "</AppReqSetDeviceInfoDetail>" _
                                                  , m_AuthKey _
                                                  , m_LockKey _
                                                  , tcpipGeneralBodyMessage _
                                                )

                ' The log tags here are the TcpipGeneral ones, not tags named after this method.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetDeviceInfoDetail", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", strBody)
                m_Response = strBody

                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                    Return True
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    ' The failure log also uses the WriteNetworkTcpipGeneral name.
                    log("WriteNetworkTcpipGeneral", False)
                    Return False

                End If

            Catch ex As Exception
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Write TcpSocket
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpSocket() As Boolean

            ' Same request flow as the other network writers; only the request item and the
            ' builder differ.
            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 0
            Try

                ' The TcpSocket builder takes only the primary NetworkSetting and the namespace,
                ' with no B02 data.
                Dim tcpSocketBodyMessage As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The fragment is inserted bare at {2}, with no wrapping element added by this
                ' template.
                Dim strReqBody As String = String.Format( _
                                                              "<AppReqSetDeviceInfoDetail>" _
                                                              + "<RequestItem>TcpSocket</RequestItem>" _
                                                              + "<OperatorInfo>" _
                                                              + "<AuthKey>{0}</AuthKey>" _
                                                              + "</OperatorInfo>" _
                                                              + "<LockKey>{1}</LockKey>" _
                                                              + "{2}" _
                                                              + "</AppReqSetDeviceInfoDetail>" _
                                                              , m_AuthKey _
                                                              , m_LockKey _
                                                              , tcpSocketBodyMessage _
                                                              )

                myLogger.XmlLog("WriteNetworkTcpSocket_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetDeviceInfoDetail", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", strBody)
                m_Response = strBody

                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("WriteNetworkTcpSocket", True)
                    Return True
                Else

                    ' As in the other writers, a failure while parsing the fault is swallowed so
                    ' the method still logs and returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    log("WriteNetworkTcpSocket", False)
                    Return False

                End If

            Catch ex As Exception
                log("WriteNetworkTcpSocket", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Write WebService
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWebService() As Boolean

            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 0
            Try

                ' The WebService fragment comes from the primary NetworkSetting alone.
                Dim webServiceBodyMessage As String = CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The fragment is inserted bare at {2}, so the builder's output sits directly
                ' under the request root.
                Dim strReqBody As String = String.Format( _
                                                              "<AppReqSetDeviceInfoDetail>" _
                                                              + "<RequestItem>WebService</RequestItem>" _
                                                              + "<OperatorInfo>" _
                                                              + "<AuthKey>{0}</AuthKey>" _
                                                              + "</OperatorInfo>" _
                                                              + "<LockKey>{1}</LockKey>" _
                                                              + "{2}" _
                                                              + "</AppReqSetDeviceInfoDetail>" _
                                                              , m_AuthKey _
                                                              , m_LockKey _
                                                              , webServiceBodyMessage _
                                                              )

                myLogger.XmlLog("WriteNetworkWebService_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetDeviceInfoDetail", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WriteNetworkWebService_Out", strBody)
                m_Response = strBody

                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("WriteNetworkWebService", True)
                    Return True
                Else

                    ' Guarding fault parsing keeps a bad reply from escaping as an exception.
                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    log("WriteNetworkWebService", False)
                    Return False

                End If

            Catch ex As Exception
                log("WriteNetworkWebService", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Write SingleSignOnService
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSingleSignOnService() As Boolean

            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 0
            Try

                ' The single sign-on fragment is built from the NetworkSetting but sent as a
                ' permanent-setting request, not a device-info-detail one.
                Dim singleSignOnServiceSettingBodyMessage As String = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' Both the root element and the operation name passed to Request are
                ' AppReqSetDevicePermanentSetting; they have to stay the same.
                Dim strReqBody As String = String.Format( _
                                                                  "<AppReqSetDevicePermanentSetting>" _
                                                                  + "<RequestItem>SingleSignOnService</RequestItem>" _
                                                                  + "<OperatorInfo>" _
                                                                  + "<AuthKey>{0}</AuthKey>" _
                                                                  + "</OperatorInfo>" _
                                                                  + "<LockKey>{1}</LockKey>" _
                                                                  + "{2}" _
                                                                  + "</AppReqSetDevicePermanentSetting>" _
                                                                  , m_AuthKey _
                                                                  , m_LockKey _
                                                                  , singleSignOnServiceSettingBodyMessage _
                                                              )


                myLogger.XmlLog("WriteNetworkSingleSignOnService_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetDevicePermanentSetting", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", strBody)
                m_Response = strBody

                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("WriteNetworkSingleSignOnService", True)
                    Return True
                Else
                    ' Here fault parsing has no inner Try: if GetFault or GetOpenApiError throws,
                    ' the outer Catch still logs failure and returns False, but GetOpenApiError is
                    ' skipped when GetFault is the one that throws.
                    m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteNetworkSingleSignOnService", False)
                    Return False

                End If

            Catch ex As Exception
                log("WriteNetworkSingleSignOnService", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Write WindowsNetwork
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWindowsNetwork() As Boolean

            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 0
            Try

                ' The Windows network builder also receives IsPkiMode from
                ' PermanentSetting.Security, so the body depends on the security mode; a missing
                ' PermanentSetting or Security raises an exception and the method returns False.
                Dim windowsNetBodyMessage As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)

                ' The fragment is wrapped in a WindowsNetwork element by this template.
                Dim strReqBody As String = String.Format( _
                                                              "<AppReqSetDeviceInfoDetail>" _
                                                               + "<RequestItem>WindowsNetwork</RequestItem>" _
                                                               + "<OperatorInfo>" _
                                                               + "<AuthKey>{0}</AuthKey>" _
                                                               + "</OperatorInfo>" _
                                                               + "<LockKey>{1}</LockKey>" _
                                                               + "<WindowsNetwork>{2}</WindowsNetwork>" _
                                                               + "</AppReqSetDeviceInfoDetail>" _
                                                              , m_AuthKey _
                                                              , m_LockKey _
                                                              , windowsNetBodyMessage _
                                                          )


                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetDeviceInfoDetail", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", strBody)
                m_Response = strBody

                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                    Return True
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False

                End If

            Catch ex As Exception
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Write WebDav
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWebDav() As Boolean

            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 0
            Try

                ' The WebDav fragment is built from the primary NetworkSetting only.
                Dim webdavBodyMessage As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)


                ' The fragment is inserted bare at {2}.
                Dim strReqBody As String = String.Format( _
                                                              "<AppReqSetDeviceInfoDetail>" _
                                                               + "<RequestItem>WebDav</RequestItem>" _
                                                               + "<OperatorInfo>" _
                                                               + "<AuthKey>{0}</AuthKey>" _
                                                               + "</OperatorInfo>" _
                                                               + "<LockKey>{1}</LockKey>" _
                                                               + "{2}" _
                                                               + "</AppReqSetDeviceInfoDetail>" _
                                                              , m_AuthKey _
                                                              , m_LockKey _
                                                              , webdavBodyMessage _
                                                          )

                myLogger.XmlLog("WriteNetworkWebDav_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetDeviceInfoDetail", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WriteNetworkWebDav_Out", strBody)
                m_Response = strBody

                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("WriteNetworkWebDav", True)
                    Return True
                Else

                    ' Fault parsing errors are swallowed so the failure path always completes.
                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    log("WriteNetworkWebDav", False)
                    Return False

                End If

            Catch ex As Exception
                log("WriteNetworkWebDav", False)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Sends one AppReqSetUserAuthSetting request for each entry whose EditFlag is Appended,
        ''' skipping every other entry. It stops at the first non-ack reply, so users already sent
        ''' stay registered on the device and keep their new AuthNo while later ones are never sent.
        ''' An unsupported device, a Nothing collection or an empty one all return True with no
        ''' request.
        ''' </summary>
        Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As DataObjectV71.Device.UserAuth.Parameter.CAuthMode) As Boolean

            If Me.isSupportUser = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim lErrorNumber As Integer = 0
            ' User requests pass a sub number of 1000, where the network writers pass 0.
            Dim lErrorSubNumber As Integer = 1000

            ' These are locals, so every call sends Auto=true and OverWrite=false; both
            ' public-user writers send the opposite pair.
            Dim m_IsAuto As Boolean = True
            Dim m_IsOverwrite As Boolean = False

            Dim ui As CUserInfo
            Dim authUserBodyMessage As String
            Try
                Dim successCount As Integer = 0
                ' Entries are walked by index, in collection order, so the requests reach the
                ' device in that order too.
                For _n As Integer = 0 To _UserInfoCollection.Count - 1
                    ui = _UserInfoCollection.Item(_n)
                    If ui.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' AuthNo is forced to "0" before the message is built, so any number the
                        ' entry held is not sent; after an ack it is replaced by the number from
                        ' the reply. With entries [Appended, Modified, Appended], if the first is
                        ' acked it gets the replied number, the second is skipped, and if the
                        ' third fails the method returns False and the third keeps "0".
                        ui.AuthUserSetting.AuthNo = "0"
                        ' The delete-password flag comes from the auth mode: for example an
                        ' AuthType of "Server" gives True and "Device" gives False.
                        authUserBodyMessage = CMessageUtility.GetAuthUserSettingMessage(ui.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))

                        ' Boolean.ToString yields "True" or "False", so ToLower is what puts
                        ' "true" and "false" into Auto and OverWrite.
                        Dim strReqBody As String = String.Format( _
                                                          "<AppReqSetUserAuthSetting>" _
                                                           + "<OperatorInfo>" _
                                                           + "<AuthKey>{0}</AuthKey>" _
                                                           + "</OperatorInfo>" _
                                                           + "<CreateCondition>" _
                                                           + "<Auto>{1}</Auto>" _
                                                           + "<OverWrite>{2}</OverWrite>" _
                                                           + "</CreateCondition>" _
                                                           + "<LockKey>{3}</LockKey>" _
                                                           + "{4}" _
                                                           + "</AppReqSetUserAuthSetting>" _
                                                          , m_AuthKey _
                                                          , m_IsAuto.ToString.ToLower _
                                                          , m_IsOverwrite.ToString.ToLower _
                                                          , m_LockKey _
                                                          , authUserBodyMessage _
                                                      )

                        myLogger.XmlLog("WriteUserAuthSettingForAppend_In", strReqBody)
                        Dim strBody As String = m_Req.Request("AppReqSetUserAuthSetting", lErrorNumber, lErrorSubNumber, strReqBody)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", strBody)
                        m_Response = strBody

                        If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                            ' The device-assigned number is read from the ack reply and stored on
                            ' the entry's AuthUserSetting.
                            ui.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(strBody, m_MessageNamespace)
                            successCount += 1

                            ' Each acked user is logged separately, with the user name as detail.
                            log("RegistUserAuthSetting", True, ui.AuthUserSetting.UserName)
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception
                                ' NOP
                            End Try
                            If (Not (m_Fault) Is Nothing) Then
                                Dim errorDetailsCollection As String = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistUserAuthSetting", False, ui.AuthUserSetting.UserName)
                            ' Returning here abandons the rest of the collection; the caller gets
                            ' False even if earlier users were registered.
                            Return False
                        End If
                    End If
                Next
                ' True means every Appended entry was acked, or there were none.
                Return True

            Catch ex As Exception
                ' An exception is logged with "Exception" in place of a user name, since the
                ' failing entry is not reported.
                log("RegistUserAuthSetting", False, "Exception")
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the whole collection in one AppReqSetPackageData request with a CSV attachment
        ''' instead of one request per user. The device is told to report back to m_MyAddress on
        ''' m_CurrentCallbackPort, and the data built for the file is filed in m_HashTableFileID
        ''' under the new file ID. The temporary attachment is deleted on every exit path. An
        ''' unsupported device, a Nothing collection or an empty one returns True without sending.
        ''' </summary>
        Public Function WriteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection _
                                           , ByRef executedCount As Integer _
                                           , Optional ByVal dProgressValue As Double = 0.0) As Boolean

            If Me.isSupportUser = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If


            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 1000

            Dim processingCount As Integer = 0

            Dim m_IsAuto As Boolean = True

            ' The request body here comes from serialising a request object, not from a
            ' String.Format template.
            Dim req As CAppReqSetPackageData = New CAppReqSetPackageData
            '' create xml : OperatorInfo
            '------------------------------------'
            Dim attachFile As String = getAttachFileName("tmppkgu0")
            Dim strReqBody As String
            Dim strBody As String
            ' ht is filled by MakeUserPackageData while the attachment is built; htBigHash wraps
            ' it under a fixed key before it is stored.
            Dim ht As Hashtable = New Hashtable
            Dim htBigHash As Hashtable = New Hashtable
            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                req.LockKey = m_LockKey

                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth

                ' Reporting is switched on with this process's address and callback port, so both
                ' fields must be set before the call.
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort

                ' The package is sent as an Add operation in CSV format with StartFlag Off.
                req.Operation = CAppReqSetPackageData.OperationEnum.Add

                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before use, so a first call from 0 sends FileID 1; the
                ' same value is the key at the m_HashTableFileID store, and the counter advances
                ' even when the request then fails.
                m_FileID += 1
                req.FileID = m_FileID

                ' The body is serialised with the message namespace so it matches what the reply
                ' checks expect.
                strReqBody = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
                '------------------------------------'


                CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFile, _UserInfoCollection, ht)


                myLogger.XmlLog("WriteUserByPackage_In", strReqBody)
                ' This Request overload also takes the attachment path and the Auto flag (True
                ' here); the file must still exist at this point, which is why deletion waits for
                ' the Finally block.
                strBody = m_Req.Request("AppReqSetPackageData", lErrorNumber, lErrorSubNumber, strReqBody, attachFile, m_IsAuto)
                myLogger.XmlLog("WriteUserByPackage_Out", strBody)
                m_Response = strBody
                myLogger.log(attachFile, "WriteUserByPackage_AttachmentFile", "")

                ' htBigHash is new on each call, so Add cannot collide with an existing key.
                htBigHash.Add("RegistUserAuthSettingMsg", ht)
                ' The entry is stored before the ack check, so m_HashTableFileID holds it for this
                ' file ID whether the reply is an ack or a fault.
                Me.m_HashTableFileID.Item(m_FileID) = htBigHash
                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserSetting"))
                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
            Catch ex As Exception
                ' Unlike the other writers, no log entry is written on this path.
                Return False
            Finally
                ' Finally runs on every exit, so executedCount is assigned even after an
                ' exception.
                executedCount = processingCount
                ' The temporary attachment is removed only if it exists, so a failure before the
                ' file was written does not raise here.
                If System.IO.File.Exists(attachFile) Then
                    System.IO.File.Delete(attachFile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Writes the public user only when isPublicOn accepts the device's AuthSetting; otherwise
        ''' it returns True with no request. The user entry comes from the Copy of PublicUserSetting
        ''' and is sent with Auto=false and OverWrite=true.
        ''' </summary>
        Public Function WritePublicUser() As Boolean

            If Not isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                Return True
            End If

            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 1000

            Dim authUserBodyMessage As String

            ' Auto=false with OverWrite=true is the pair both public-user writers send, the
            ' reverse of the append path.
            Dim m_IsAuto As Boolean = False
            Dim m_IsOverwrite As Boolean = True

            Try
                Dim userInfo As New CUserInfo
                ' The message is built from the result of Copy(), not from the PublicUserSetting
                ' object itself.
                userInfo.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()
                ' The delete-password flag follows the device's own AuthMode, through
                ' IsDeletePassword.
                authUserBodyMessage = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
                Dim strReqBody As String = String.Format( _
                                                          "<AppReqSetUserAuthSetting>" _
                                                           + "<OperatorInfo>" _
                                                           + "<AuthKey>{0}</AuthKey>" _
                                                           + "</OperatorInfo>" _
                                                           + "<CreateCondition>" _
                                                           + "<Auto>{1}</Auto>" _
                                                           + "<OverWrite>{2}</OverWrite>" _
                                                           + "</CreateCondition>" _
                                                           + "<LockKey>{3}</LockKey>" _
                                                           + "{4}" _
                                                           + "</AppReqSetUserAuthSetting>" _
                                                           , m_AuthKey _
                                                           , m_IsAuto.ToString.ToLower _
                                                           , m_IsOverwrite.ToString.ToLower _
                                                           , m_LockKey _
                                                           , authUserBodyMessage _
                                                           )


                myLogger.XmlLog("WritePublicUser_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetUserAuthSetting", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WritePublicUser_Out", strBody)
                m_Response = strBody

                ' A single ack is enough; there is no AuthNo to read back here.
                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                    Return True
                Else
                    ' Fault parsing errors are swallowed so the method still logs and returns
                    ' False.
                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    If (Not (m_Fault) Is Nothing) Then
                        Dim errorDetailsCollection As String = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False

                End If

            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Maps an auth type to the delete-password flag passed to the message builder. "Device"
        ''' gives False; "MiddleServer", "Server" and "None" give True; any other string falls to
        ''' Case Else and gives False.
        ''' </summary>
        Private Function IsDeletePassword(AuthType As Device.UserAuth.Parameter.CAuthMode) As Boolean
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
        ''' This overload is gated by isSupportPublicUser rather than by isPublicOn, and it always
        ''' passes True as the delete-password flag, whatever the auth mode.
        ''' </summary>
        Public Function WritePublicUser(ByVal _publicUserInfo As DataObjectV71.Device.UserAuth.CUserInfo) As Boolean
            If Me.isSupportPublicUser = False Then
                Return True
            End If

            Dim lErrorNumber As Integer = 0
            Dim lErrorSubNumber As Integer = 1000

            Dim tempUserInfo As CUserInfo
            Dim authUserBodyMessage As String

            Dim m_IsAuto As Boolean = False
            Dim m_IsOverwrite As Boolean = True

            Try
                tempUserInfo = New CUserInfo
                ' The object from New is at once replaced by the Copy of the argument, so the
                ' message is built from that copy.
                tempUserInfo = _publicUserInfo.Copy
                ' True is passed directly here, unlike the parameterless overload, which asks
                ' IsDeletePassword.
                authUserBodyMessage = CMessageUtility.GetAuthUserSettingMessage(tempUserInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, True)
                Dim strReqBody As String = String.Format( _
                                                          "<AppReqSetUserAuthSetting>" _
                                                           + "<OperatorInfo>" _
                                                           + "<AuthKey>{0}</AuthKey>" _
                                                           + "</OperatorInfo>" _
                                                           + "<CreateCondition>" _
                                                           + "<Auto>{1}</Auto>" _
                                                           + "<OverWrite>{2}</OverWrite>" _
                                                           + "</CreateCondition>" _
                                                           + "<LockKey>{3}</LockKey>" _
                                                           + "{4}" _
                                                           + "</AppReqSetUserAuthSetting>" _
                                                           , m_AuthKey _
                                                           , m_IsAuto.ToString.ToLower _
                                                           , m_IsOverwrite.ToString.ToLower _
                                                           , m_LockKey _
                                                           , authUserBodyMessage _
                                                           )


                ' Separate log tags tell this overload's traffic apart from the parameterless one.
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", strReqBody)
                Dim strBody As String = m_Req.Request("AppReqSetUserAuthSetting", lErrorNumber, lErrorSubNumber, strReqBody)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", strBody)
                m_Response = strBody

                If CMessageUtility.IsAck(strBody, m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                    Return True
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(strBody, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        ' NOP
                    End Try
                    If (Not (m_Fault) Is Nothing) Then
                        Dim errorDetailsCollection As String = m_Fault.detail.Result.ErrorDetails
                    End If
                    ' Both public-user writers log under the same RegistPublicUserSetting name.
                    log("RegistPublicUserSetting", False)
                    Return False

                End If

            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            End Try

        End Function

#End Region

    End Class

End Namespace
