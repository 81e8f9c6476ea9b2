' Reads individual categories of a device's permanent administrator settings over request/response
' XML messages, parses each reply into the target device's DeviceDataB02 tree, writes
' authentication and authentication-device settings back, and answers authentication capability
' questions from the stored data. Every exchange follows one path: build an XML string around
' m_AuthKey (plus m_LockKey for writes), log it, send it through m_Req.Request, log the reply,
' keep it in m_Response, and test it with CMessageUtility.IsAck. A non-ack reply is stored in
' m_Fault and GetOpenApiError is called. Reads fill DeviceDataB02 while the parameterless writes
' take their data from DeviceData, and the check helpers read DeviceDataB02, so they only reflect
' what has been stored there beforehand.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataConvertV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.CardPluginLibrary

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "members"
#End Region

#Region "function"

#Region "GetDevicePermanentSetting"
        ''' <summary>
        ''' Requests the Tsi item and parses it into PermanentSetting.Tsi. Retry and RetryInterval
        ''' are passed to m_Req.Request as zero, as in the other Get methods. The result is True
        ''' only when the reply is an ack and SetTsi also succeeds. Unlike the Scan, Fax and
        ''' CommonPaperHandling readers, a fault here does not set LastError.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            ' m_AuthKey is placed verbatim into the AuthKey element by String.Format, so the key
            ' text becomes part of the XML as it stands.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Tsi</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", response)
                ' The raw reply is kept on the instance before it is checked, so callers can
                ' inspect m_Response after either success or failure.
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetTsiSetting", True)
                    ' The success log entry is written before parsing, so a reply that is
                    ' acknowledged but fails in SetTsi still returns False after logging success.
                    If Not CMessageUtility.SetTsi(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) Then
                        Return False
                    End If
                Else
                    ' m_Fault must be set before GetOpenApiError is called, because that call
                    ' follows it in every failure branch of this file.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetTsiSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' Any exception, whether from the transport, logging or parsing, is discarded
                ' after logging. m_Fault and LastError keep whatever values they held before.
                log("GetTsiSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        '''　Device 機能仕様設定（管理者）情報(Scan)を取得する
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            ' Same message shape as the Tsi request, differing only in the RequestItem value,
            ' Scan.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Scan</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetScanSetting", True)
                    If Not CMessageUtility.SetScan(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetScanSetting", False)
                    ' A device-side refusal is recorded as GET_OPTION in LastError. An exception
                    ' or a parse failure leaves LastError unchanged, so callers should only trust
                    ' it when the reply was a fault.
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetScanSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        '''　Device 機能仕様設定（管理者）情報(FileListStamp)を取得する
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' The file-info request asks for an offset list that starts at 1 with length 8. With
            ' these values the message carries <Start>1</Start><Length>8</Length>, and only what
            ' the device returns for that range is parsed.
            Dim Start As Integer = 1
            Dim Length As Integer = 8
            ' This uses AppReqGetFileInfo with RequestItem Stamp rather than the permanent-setting
            ' request. The same operation name must be passed to m_Req.Request on the call below.
            Dim request As String = String.Format("<AppReqGetFileInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Stamp</RequestItem><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></AppReqGetFileInfo>",
                                                                      m_AuthKey, Start, Length)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", request)
                Dim response As String = m_Req.Request("AppReqGetFileInfo", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetFileInfStamp", True)
                    ' The parsed stamp list goes into PermanentSetting.FileListStamp, even though
                    ' it comes from a different request type than the other permanent settings.
                    If Not CMessageUtility.SetFileListStamp(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetFileInfStamp", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetFileInfStamp", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        '''　Device 機能仕様設定（管理者）情報(Fax)を取得する
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            ' Requests the Fax item. The parsed values land in PermanentSetting.Fax, and a device
            ' fault sets LastError to GET_OPTION.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Fax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetFax(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetFaxSetting", False)
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        '''　Device 機能仕様設定（管理者）情報(CommonPaperHandling)を取得する
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function GetDevicePermanentSetting_CommonPaperHandling() As Boolean
            ' Requests the CommonPaperHandling item. Its error handling matches Scan and Fax,
            ' including LastError GET_OPTION on a fault reply.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>CommonPaperHandling</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetCommonPaperHandlingSetting", True)
                    If Not CMessageUtility.SetCommonPaperHandling(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetCommonPaperHandlingSetting", False)
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetCommonPaperHandlingSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        '''　Device 機能仕様設定情報(HeaderFooterInf)を取得する
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            ' The RequestItem sent is HeaderFooter, while the parsed result is stored in
            ' PermanentSetting.HeaderFooterInf.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>HeaderFooter</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetHeaderFooterInf", True)
                    If Not CMessageUtility.SetHeaderFooterInf(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) Then
                        Return False
                    End If
                    ' This must run after SetHeaderFooterInf, because it reads the freshly parsed
                    ' HeaderFooterInf together with Address.ProgramKeyCollection. Its return value
                    ' is ignored and does not affect the result, so ProgramKeyCollection should
                    ' already be loaded when this method is called.
                    CMessageUtility.CheckHeaderHooterEnable(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        '''　Device 機能仕様設定(管理者)情報(NetworkFax)を取得する
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            ' After parsing NetworkFax, this method derives two SupportFunction flags from the
            ' parsed fax types. Unlike every other reader here, a fault reply returns True, so a
            ' device that rejects the request does not stop the caller. The log label
            ' GetFaxSetting is shared with the Fax and IFax readers.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>NetworkFax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetNetworkFax(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) Then
                        Return False
                    End If

                    ' SupportIpAddressFax
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax Then
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = _
                          True
                    Else
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = _
                          False
                    End If

                    ' SupportSipAdapter
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax Then
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' A fault still returns True here, although m_Fault and the GetOpenApiError
                    ' state are updated. Callers that need to detect a refusal must look at
                    ' m_Fault or m_Response.
                    Return True
                End If
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        '''　Device 機能仕様設定（管理者）情報(Ifax)を取得する
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            ' When internet fax is not supported, the method reports success without sending
            ' anything, and PermanentSetting.Ifax is left untouched.
            If Me.isSupportInternetFax = False Then
                Return True
            End If
            ' The RequestItem sent is Ifax. A fault returns False but, unlike Fax, does not set
            ' LastError.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetIFax(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetFaxSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
            Return True
        End Function

#End Region

#Region "WriteSetting"
        ''' <summary>
        '''　デバイス認証設定を書き込む
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            ' Sends the AuthDevice item built from DeviceData, not DeviceDataB02. A reply whose
            ' fault description matches one specific text is treated as success.
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 0
            Try
                ' An AuthDataType of None means there is nothing to write. The method returns True
                ' without contacting the device, and m_Response and m_Fault keep their previous
                ' values.
                If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If
                ' CMessageUtility produces the XML fragment for the authentication-device
                ' settings. It is inserted after RequestItem as the third format argument.
                Dim request_set As String = CMessageUtility.GetAuthDeviceSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)

                ' Write requests carry m_LockKey in addition to m_AuthKey, so a lock key must
                ' already be held on this instance before any Write method is called.
                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, request_set)

                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", request)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    ' A fault whose ErrorDescription is exactly this text counts as success, and
                    ' the method returns True. The comparison is an exact, case-sensitive
                    ' String.Equals. If m_Fault or detail or Result is Nothing, the resulting
                    ' exception is caught and False is returned.
                    If Not "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                        Return False
                    End If
                End If
            Catch ex As Exception
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        '''　Device Authに必要な情報を書き込む
        ''' </summary>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function WriteAuthentication() As Boolean
            ' Writes the Authentication item built from m_targetDevice.DeviceData. Whether a
            ' filter for printing without authentication may be included depends on the device's
            ' IsAllowIPFilterSetting support flag.
            Dim Retry As Integer = 0
            ' The retry interval passed here is 1000 instead of the 0 used by the readers, while
            ' Retry stays 0.
            Dim RetryInterval As Integer = 1000

            Try
                Dim _authSetting As DataObjectV67.Device.UserAuth.CAuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting
                ' The support flag is read from DeviceData, not DeviceDataB02. It is passed to
                ' GetAuthSettingMessage as its third argument, the same slot the overload below
                ' fills from its CanNoAuthPrintFilter parameter.
                Dim _CanNoAuthPrintFilter As Boolean = Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                Dim request_authSetting As String = CMessageUtility.GetAuthSettingMessage(_authSetting, m_MessageNamespace, _CanNoAuthPrintFilter)

                ' In this request RequestItem comes before OperatorInfo and LockKey, unlike the
                ' Get and AuthDevice messages where it follows them.
                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, request_authSetting)

                myLogger.XmlLog("WriteAuthentication_In", request)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("WriteAuthentication_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' An exception returns False without a log entry, unlike the overload below.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        '''　Device Authに必要な情報を書き込む
        ''' </summary>
        ''' <param name="_Device">Device Object</param>
        ''' <returns>Trueの場合、取得成功</returns>
        ''' <remarks>成功した場合Trueを返す</remarks>
        Public Function WriteAuthentication(ByVal _Device As DataObjectV67.CDevice, ByVal CanNoAuthPrintFilter As Boolean) As Boolean
            ' Overload that takes the authentication data and the filter flag from the caller
            ' instead of from m_targetDevice. It still uses this instance's m_AuthKey and
            ' m_LockKey and records the outcome in m_Response and m_Fault.
            Dim Retry As Integer = 0
            Dim RetryInterval As Integer = 1000
            Try
                ' Only _Device.DeviceData.Authentication.AuthSetting is used. If that chain
                ' contains Nothing, the exception is caught and False is returned.
                Dim _authSetting As DataObjectV67.Device.UserAuth.CAuthSetting = _Device.DeviceData.Authentication.AuthSetting
                Dim request_authSetting As String = CMessageUtility.GetAuthSettingMessage(_authSetting, m_MessageNamespace, CanNoAuthPrintFilter)

                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, request_authSetting)

                ' The log tags differ from the parameterless overload, so the two paths can be
                ' told apart in the XML log.
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", request)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", Retry, RetryInterval, request)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("SetAuthPermanentSetting", False)
                Return False
            End Try
            Return True
        End Function

#Region "Authentication Check"
        ''' <summary>
        ''' True only when SimpleAuthenticateMode is UserAuthAndTrack. Every other mode, including
        ''' UserAuth alone, gives False.
        ''' </summary>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns True for UserAuth and UserAuthAndTrack, and False for TrackAccount,
        ''' TrackPasswordOnly and None. Any other enum value falls through the Select and reaches
        ''' End Function, which yields False, the default for a Boolean function.
        ''' </summary>
        Protected Function isSupportUser() As Boolean
            Dim _AuthType As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False

                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False

                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False

                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True

                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Only the two tracking-only modes return False. None, UserAuth, UserAuthAndTrack and any
        ''' other value return True. An exception while reading the settings chain, for example when
        ''' an object in it is Nothing, also gives False.
        ''' </summary>
        Protected Function isSupportPublicUser() As Boolean
            Try
                Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

                    Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False

                    Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        Return False

                    Case Else
                        Return True
                End Select

            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "Auth Device Check"
        ''' <summary>
        ''' The AuthType test takes priority. For example, AuthType "DeviceAndExtServer" with
        ''' DeviceAuthMethod "CardAuth" returns False. Otherwise the result is True only for the
        ''' exact strings "BiometricAuth" or "CardAuth", and False for Nothing, an empty string or
        ''' anything else.
        ''' </summary>
        Protected Function isSupportAuthDevice() As Boolean
            Dim temp As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If
            Dim Auth As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' Nothing and empty are tested first because calling Equals on a Nothing string would
            ' throw, and this method has no Try block.
            If temp Is Nothing OrElse "".Equals(temp) Then
                Return False
            ElseIf temp.Equals("BiometricAuth") Then
                Return True
            ElseIf temp.Equals("CardAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns the stored AuthDataType as it stands, whatever DeviceAuthMethod holds.
        ''' WriteDevicePermanentSetting_AuthDevice tests the same field in DeviceData rather than
        ''' DeviceDataB02.
        ''' </summary>
        Protected Function GetAuthDataType() As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function
        ''' <summary>
        ''' Returns AuthDataCardType2, which has the same enum type as AuthDataType, without any
        ''' check on DeviceAuthMethod.
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        ''' <summary>
        ''' The match is case-sensitive and exact, so "biometricauth" or a value with surrounding
        ''' spaces returns False. Unlike isSupportAuthDevice, AuthType is not consulted.
        ''' </summary>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            Dim temp As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If temp Is Nothing OrElse "".Equals(temp) Then
                Return False
            ElseIf temp.Equals("BiometricAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Same exact, case-sensitive test as above for "CardAuth", again without the
        ''' DeviceAndExtServer exclusion that isSupportAuthDevice applies.
        ''' </summary>
        Protected Function isSupportAuthDeviceCard() As Boolean
            Dim temp As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If temp Is Nothing OrElse "".Equals(temp) Then
                Return False
            ElseIf temp.Equals("CardAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The card type is returned only when DeviceAuthMethod is exactly "CardAuth". Every other
        ''' case returns an empty string, so callers cannot tell "not card authentication" from an
        ''' empty CardType.
        ''' </summary>
        Protected Function getCardType() As String
            Dim temp As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If temp Is Nothing OrElse "".Equals(temp) Then
                Return ""
            ElseIf temp.Equals("BiometricAuth") Then
                Return ""
            ElseIf temp.Equals("CardAuth") Then
                Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Else
                Return ""
            End If
        End Function
        ''' <summary>
        ''' Mirrors getCardType but returns CardAuthSetting.CardType2. It uses the same "CardAuth"
        ''' gate and the same empty-string result for every other method value.
        ''' </summary>
        Protected Function getCardType2() As String
            Dim temp As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If temp Is Nothing OrElse "".Equals(temp) Then
                Return ""
            ElseIf temp.Equals("BiometricAuth") Then
                Return ""
            ElseIf temp.Equals("CardAuth") Then
                Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            Else
                Return ""
            End If
        End Function
#End Region

#End Region

#End Region

    End Class
End Namespace
