' Reads and writes a device's permanent settings by exchanging XML requests through m_Req, and
' answers capability questions from the cached device data. Each method that sends a request
' builds XML carrying m_AuthKey (writes also carry m_LockKey), logs it, sends it, logs the reply
' and stores it in m_Response before testing it with CMessageUtility.IsAck. On a rejected reply
' the fault is parsed into m_Fault and GetOpenApiError is called, so callers should look at those
' shared fields after a False result. Writes take their input from m_targetDevice.DeviceData,
' while reads parse replies into m_targetDevice.DeviceDataB02. The protected support checks read
' only DeviceDataB02, so their answers reflect whatever has been loaded into it.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Variables"

#Region "Protected"
#End Region 'Protected

#End Region 'Variables

#Region "Public Properties"

#Region "ILogger myLogger"
#End Region

#End Region 'Public Properties

#Region "Sequence"

#Region "Device Admin"
#Region "DevicePermacent"
#Region "AuthDevie"
        ''' <summary>
        ''' Sends the auth-device part of the permanent setting, taken from DeviceData. Returns True
        ''' on acknowledgement, when there is nothing to send, or when the only rejection is that
        ''' card type must come from a config file; returns False otherwise.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            Dim iowaiting As Integer = 0
            ' iowaiting and timeout are passed unchanged to m_Req.Request; zero is used here,
            ' while both WriteAuthentication overloads pass 1000.
            Dim timeout As Integer = 0
            Dim res As String
            Try
                ' An AuthDataType of None means no auth device is configured, so no request is
                ' sent, m_Response is left untouched and the step counts as done.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If
                ' CMessageUtility builds the settings fragment in the current message namespace,
                ' and it is spliced verbatim into the third placeholder after RequestItem.
                Dim authDeviceSetting As String = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)
                ' OperatorInfo and LockKey come before RequestItem here, while the Authentication
                ' requests below put RequestItem first.
                Dim xml As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, authDeviceSetting)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", xml)
                ' The operation name given to m_Req is the same string as the XML root element;
                ' keep the two in step when adding requests.
                res = m_Req.Request("AppReqSetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", res)
                ' m_Response keeps the raw reply even when it is a rejection, so callers can
                ' inspect it after a False result.
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    ' The fault is stored in m_Fault before GetOpenApiError runs, and the
                    ' description check below reads that same field.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    ' An exact, case-sensitive match on this single error description turns the
                    ' rejection into success: the failure is still logged and m_Fault still holds
                    ' the fault, but control falls through to return True. If the fault has no
                    ' detail or Result, the resulting exception is caught and the method returns
                    ' False.
                    If "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                        'do nothing, return true.
                    Else
                        Return False
                    End If
                End If
                ' Reached after an acknowledged write or after the tolerated card-type rejection.
                Return True
            Catch ex As Exception
                ' Any exception from building, sending or parsing is logged as a failure and
                ' swallowed, so the caller sees only False.
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try
        End Function
#End Region 'AuthDevie

#Region "Authentication"
        ''' <summary>
        ''' Sends the authentication settings from m_targetDevice.DeviceData and passes the device's
        ''' IsAllowIPFilterSetting support flag into GetAuthSettingMessage when building the
        ''' fragment.
        ''' </summary>
        Public Function WriteAuthentication() As Boolean
            Dim iowaiting As Integer = 0
            ' A timeout of 1000 is passed here, unlike the zero used by the other requests in this
            ' part of the class.
            Dim timeout As Integer = 1000
            Try
                Dim Setting As DataObjectV613.Device.UserAuth.CAuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting
                Dim AuthSetting As String = CMessageUtility.GetAuthSettingMessage(Setting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting)
                ' RequestItem precedes OperatorInfo in this request, the reverse of the order used
                ' by the auth-device write.
                Dim Xml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, AuthSetting)
                myLogger.XmlLog("WriteAuthentication_In", Xml)
                Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", iowaiting, timeout, Xml)
                myLogger.XmlLog("WriteAuthentication_Out", Response)
                m_Response = Response
                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    log("SetAuthPermanentSetting", True)
                Else
                    ' On rejection the fault and error state are recorded and the method returns
                    ' False; no description is tolerated here, unlike the auth-device write.
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception returns False without writing a log entry, unlike the overload
                ' below, which logs the failure first.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the same request as the parameterless overload, but the settings come from the
        ''' given device rather than m_targetDevice. The flag for GetAuthSettingMessage is supplied
        ''' by the caller instead of read from SupportFunction. The reply still overwrites the
        ''' shared m_Response and m_Fault of this instance.
        ''' </summary>
        Public Function WriteAuthentication(ByVal _Device As DataObjectV613.CDevice, ByVal CanNoAuthPrintFilter As Boolean) As Boolean
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 1000
            Try
                Dim Setting As DataObjectV613.Device.UserAuth.CAuthSetting = _Device.DeviceData.Authentication.AuthSetting
                Dim AuthSetting As String = CMessageUtility.GetAuthSettingMessage(Setting, m_MessageNamespace, CanNoAuthPrintFilter)
                Dim Xml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, AuthSetting)
                ' Distinct log labels let the traffic of the two overloads be told apart in the
                ' XML log.
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", Xml)
                Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", iowaiting, timeout, Xml)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", Response)
                m_Response = Response
                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("SetAuthPermanentSetting", False)
                Return False
            End Try
        End Function
#End Region 'Authentication

#Region "Tsi"
        ''' <summary>
        ''' Reads the Tsi permanent setting. Reads carry only the AuthKey with no LockKey, and the
        ''' parsed result lands in DeviceDataB02 rather than DeviceData.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            Dim xml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Tsi</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", xml)
                res = m_Req.Request("AppReqGetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' The success entry is logged as soon as the reply is acknowledged, so a later
                    ' parse failure returns False with a success entry already written.
                    log("GetTsiSetting", True)
                    ' SetTsi applies the reply to the existing Tsi object. A False result fails
                    ' the method without updating m_Fault, which keeps whatever an earlier call
                    ' left there.
                    If CMessageUtility.SetTsi(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetTsiSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetTsiSetting", False)
                Return False
            End Try
        End Function
#End Region 'Tsi

#Region "Scan"
        ''' <summary>
        ''' Reads the Scan permanent setting into DeviceDataB02, using the same
        ''' acknowledge-then-parse flow as the Tsi read.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim xml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Scan</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", xml)
                res = m_Req.Request("AppReqGetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetScanSetting", True)
                    If CMessageUtility.SetScan(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetScanSetting", False)
                    ' Only the Scan, Fax and CommonPaperHandling reads set LastError to GET_OPTION
                    ' on a rejected reply; the other methods here leave LastError as it was.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetScanSetting", False)
                Return False
            End Try
        End Function
#End Region 'Scan

#Region "FileListStamp"
        ''' <summary>
        ''' Fetches stamp file information with AppReqGetFileInfo rather than a permanent-setting
        ''' request, using an offset-list obtain condition.
        ''' </summary>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            Dim startIndex As Integer = 1
            ' With Start 1 and Length 8, the device is asked for at most eight entries beginning
            ' at offset 1; entries beyond that range are not requested by this call.
            Dim deviceFileListSize As Integer = 8
            Dim xml As String = String.Format("<AppReqGetFileInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Stamp</RequestItem><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></AppReqGetFileInfo>", m_AuthKey, startIndex, deviceFileListSize)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", xml)
                res = m_Req.Request("AppReqGetFileInfo", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetFileInfStamp", True)
                    ' The returned stamp list is parsed into PermanentSetting.FileListStamp, and a
                    ' parse failure gives False without touching m_Fault.
                    If CMessageUtility.SetFileListStamp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetFileInfStamp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetFileInfStamp", False)
                Return False
            End Try
        End Function
#End Region 'FileListStamp

#Region "PermanentFax"
        ''' <summary>
        ''' Reads the Fax permanent setting into DeviceDataB02. On rejection it also sets LastError,
        ''' like the Scan read.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            Dim xml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Fax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String


            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", xml)
                res = m_Req.Request("AppReqGetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetFaxSetting", True)
                    If CMessageUtility.SetFax(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) = False Then
                        Return False
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetFaxSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function
#End Region 'PermanentFax

#Region "CommonPaperHandling"
        ''' <summary>
        ''' Reads the CommonPaperHandling permanent setting into DeviceDataB02, with the same
        ''' LastError handling on rejection as the Scan and Fax reads.
        ''' </summary>
        Public Function GetDevicePermanentSetting_CommonPaperHandling() As Boolean
            Dim xml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>CommonPaperHandling</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_In", xml)
                res = m_Req.Request("AppReqGetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetCommonPaperHandlingSetting", True)
                    If CMessageUtility.SetCommonPaperHandling(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) = False Then
                        Return False

                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetCommonPaperHandlingSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetCommonPaperHandlingSetting", False)
                Return False
            End Try
        End Function
#End Region 'CommonPaperHandling

#Region "HeaderFooterInf"
        ''' <summary>
        ''' Reads the header/footer setting. The request item is named HeaderFooter while the target
        ''' object is HeaderFooterInf.
        ''' </summary>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            Dim xml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>HeaderFooter</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", xml)
                res = m_Req.Request("AppReqGetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetHeaderFooterInf", True)
                    If CMessageUtility.SetHeaderFooterInf(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) = False Then
                        Return False
                    Else
                        ' Runs only after a successful parse. CheckHeaderHooterEnable is given the
                        ' parsed header/footer data together with the address
                        ' ProgramKeyCollection, so it works with whatever program keys
                        ' DeviceDataB02 holds at this point. Any return value it has is ignored.
                        CMessageUtility.CheckHeaderHooterEnable(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try
        End Function
#End Region 'HeaderFooterInf

#Region "PermanentNetworkFax"
        ''' <summary>
        ''' Reads the network fax setting, then derives two SupportFunction flags from the parsed
        ''' fax types.
        ''' </summary>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            Dim xml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>NetworkFax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", xml)
                res = m_Req.Request("AppReqGetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' The log label GetFaxSetting is shared with the Fax and IFax reads, so the
                    ' log entries alone do not show which of the three ran.
                    log("GetFaxSetting", True)
                    If CMessageUtility.SetNetworkFax(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) = False Then
                        Return False
                    End If

                    ' Both flags are overwritten on every acknowledged and parsed reply, so they
                    ' mirror the parsed fax types. For example, IsFaxTypeIPAddressFax True with
                    ' IsFaxTypeSipFax False sets IsSupportIpAddressFax True and
                    ' IsSupportSipAdapter False, replacing any earlier values.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax = True Then
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True Then
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' A rejected reply still returns True here, after m_Fault, the error state and
                    ' the failure log entry are recorded. The SupportFunction flags are left
                    ' unchanged in that case.
                    Return True
                End If
                Return True
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function
#End Region 'PermanentNetworkFax

#Region "PermanentIfaxSetting"
        ''' <summary>
        ''' Reads the Ifax permanent setting into DeviceDataB02, but only when isSupportInternetFax
        ''' allows it.
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            ' When isSupportInternetFax returns False, the step is skipped and reported as
            ' success, with no request sent and m_Response untouched.
            If isSupportInternetFax() = False Then
                Return True
            End If

            Dim xml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iowaiting As Integer = 0
            Dim timeout As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", xml)
                res = m_Req.Request("AppReqGetDevicePermanentSetting", iowaiting, timeout, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetFaxSetting", True)
                    ' SetIFax parses the reply into PermanentSetting.Ifax; a False result fails
                    ' the method while the success entry is already logged.
                    If CMessageUtility.SetIFax(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) = False Then
                        Return False
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetFaxSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function
#End Region 'PermanentIfaxSetting

#End Region 'DevicePermacent

#End Region 'Device Admin

#End Region 'Sequence

#Region "Support Check"
        ''' <summary>
        ''' Returns True only when SimpleAuthenticateMode is exactly UserAuthAndTrack; every other
        ''' mode gives False.
        ''' </summary>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Maps SimpleAuthenticateMode to whether user authentication applies. UserAuth and
        ''' UserAuthAndTrack give True, while TrackAccount, TrackPasswordOnly and None give False.
        ''' </summary>
        Protected Function isSupportUser() As Boolean
            Dim authType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' A mode not listed in the cases falls past End Select, and the function returns
            ' Boolean's default, False. With no Try here, an exception from the property chain
            ' reaches the caller.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Public users are supported in every mode except the two tracking ones, TrackAccount and
        ''' TrackPasswordOnly, so None and the user modes all give True. Any exception while reading
        ''' the mode gives False.
        ''' </summary>
        Protected Function isSupportPublicUser() As Boolean
            Try
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        Return False
                    Case Else
                        Return True
                End Select
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns True when DeviceAuthMethod is BiometricAuth or CardAuth, unless the
        ''' authentication type is DeviceAndExtServer.
        ''' </summary>
        Protected Function isSupportAuthDevice() As Boolean
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' This check runs first, so DeviceAndExtServer gives False even when DeviceAuthMethod
            ' is CardAuth.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If
            Dim authType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' A null or empty DeviceAuthMethod means no auth device. The matches below are exact
            ' and case-sensitive, so a value such as cardauth gives False.
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return False
            End If
            If deviceAuthMethod.Equals("BiometricAuth") Then
                Return True
            End If
            If deviceAuthMethod.Equals("CardAuth") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Returns the auth data type held in DeviceDataB02, which is a separate object from the
        ''' DeviceData copy that the auth-device write compares with None.
        ''' </summary>
        Protected Function GetAuthDataType() As DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' Same as GetAuthDataType, but returns the second card type field, AuthDataCardType2.
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        ''' <summary>
        ''' Unlike isSupportAuthDevice, this check ignores AuthType and looks only at
        ''' DeviceAuthMethod, so DeviceAndExtServer does not rule it out.
        ''' </summary>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return False
            End If
            If deviceAuthMethod.Equals("BiometricAuth") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Card counterpart of isSupportAuthDeviceBiometric, with the same null-or-empty and
        ''' exact-match rules and the same disregard of AuthType.
        ''' </summary>
        Protected Function isSupportAuthDeviceCard() As Boolean
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return False
            End If
            If deviceAuthMethod.Equals("CardAuth") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Returns CardAuthSetting.CardType only when DeviceAuthMethod is exactly CardAuth. Null,
        ''' empty, BiometricAuth or any other method yields an empty string, so from the result
        ''' alone a caller cannot tell these cases apart from a CardType that is itself empty.
        ''' </summary>
        Protected Function getCardType() As String
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return ""
            End If
            If deviceAuthMethod.Equals("BiometricAuth") Then
                Return ""
            End If
            If deviceAuthMethod.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Follows the same rules as getCardType but returns CardType2; the two are read
        ''' independently, so one can be set while the other is empty.
        ''' </summary>
        Protected Function getCardType2() As String
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return ""
            End If
            If deviceAuthMethod.Equals("BiometricAuth") Then
                Return ""
            End If
            If deviceAuthMethod.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            End If
            Return ""
        End Function
#End Region 'Support Check

    End Class
End Namespace
