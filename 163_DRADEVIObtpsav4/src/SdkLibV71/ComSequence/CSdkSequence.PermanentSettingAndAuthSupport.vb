' Reads and writes a device's permanent settings by exchanging XML messages through m_Req.Request,
' and reports which user features the device's current authentication mode allows. Each read
' method builds an AppReqGetDevicePermanentSetting (or AppReqGetFileInfo) body carrying m_AuthKey,
' sends it, logs the request and the reply, and stores the raw reply in m_Response. On an ack, a
' CMessageUtility setter parses the reply into the matching part of m_targetDevice.DeviceDataB02.
' Write methods build their body from DeviceData, or from a device passed in, and also carry
' m_LockKey. On any non-ack reply, m_Fault is assigned from that reply before GetOpenApiError is
' called, and the Boolean result tells the caller whether the sequence may continue.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger

Namespace SdkLibV71.ComSequence

#Region "CWithoutJobSequence"
    Partial Public MustInherit Class CSdkSequence
        ' CWithoutJobSequenceクラスに持たせる変数

        ''' <summary>
        ''' GetDevicePermanentSetting_AuthDevice()
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean

            ' The request text is built before the authentication mode check below, so it is
            ' composed even when the method returns early without sending it.
            Dim _Request As String

            '認証デバイス設定取得要求
            _Request = String.Format _
                ("<AppReqGetDevicePermanentSetting>" + _
                 "<OperatorInfo>" + _
                 "<AuthKey>{0}</AuthKey>" + _
                 "</OperatorInfo>" + _
                 "<RequestItem>AuthDevice</RequestItem>" + _
                 "</AppReqGetDevicePermanentSetting>", _
                 m_AuthKey)

            ' Connect先未確定のため暫定
            Dim AppType As String = ""
            ' Both values go to m_Req.Request as 0; the authentication writes further down pass a
            ' retry value of 1000 instead.
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            '認証デバイス設定有
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode _
                    = CAuthSetting.EAuthModeSimple.None) Then
                ' With the simple authentication mode None there is no auth device to read, so the
                ' device is not asked and success is reported, leaving m_Response and m_Fault as
                ' they were.
                Return True
            End If

            ' AppType stays an empty string unless the device supports a card auth device; either
            ' value is then passed to SetAuthDevice together with the reply.
            If isSupportAuthDeviceCard() Then
                AppType = getCardType()
            End If

            Try
                ' Request and reply are both written to the XML log before any parsing, so the raw
                ' reply is kept in the log even when parsing later fails.
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", _Request)
                Dim _Response As String
                ' Blocking round trip; an exception from it, from the logging or from parsing
                ' lands in the Catch and yields False without a log() entry.
                _Response = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", _Response)

                ' m_Response is overwritten with this reply whether it is an ack or a fault, so a
                ' caller can inspect it after this method returns.
                m_Response = _Response

                If (CMessageUtility.IsAck(_Response, m_MessageNamespace) = True) Then
                    ' Success is logged as soon as the reply is an ack, before parsing, so a parse
                    ' failure that follows is preceded by a success entry.
                    log("GetAuthDeviceSetting", True)
                    ' The parsed auth-device setting is written into DeviceDataB02's permanent
                    ' settings; a parse failure is the only ack path that returns False.
                    If (CMessageUtility.SetAuthDevice(_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, AppType) = False) Then
                        Return False
                    End If
                Else
                    ' Only the fault path assigns m_Fault, and GetOpenApiError runs after that
                    ' assignment.
                    m_Fault = CMessageUtility.GetFault(_Response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    ' A refused read is logged as failed but still returns True, so the caller's
                    ' sequence carries on with whatever AuthDeviceSetting held before.
                    Return True
                End If

                Return True
            Catch excep As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' WriteDevicePermanentSetting_AuthDevice
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            Dim _Response As String
            Dim _Request As String
            ' Both values go to m_Req.Request as 0, as in the AuthDevice read.
            Dim TimeOut As Integer = 0
            Dim RetryTimeOut As Integer = 0

            Try

                ' A setting whose AuthDataType is ExtraCardType is not sent at all and counts as
                ' written. This reads DeviceData, whereas the read methods fill DeviceDataB02.
                If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType) Then
                    Return True
                End If

                'generate Request Message for Writting
                Dim _AuthDeviceSettingMessage As String = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)
                ' Unlike a read, a write carries m_LockKey as well as m_AuthKey, and the settings
                ' body from GetAuthDeviceSettingMessage is spliced in as {2}, after RequestItem
                ' and right before the closing tag.
                _Request = String.Format _
                    ("<AppReqSetDevicePermanentSetting>" + _
                     "<OperatorInfo>" + _
                     "<AuthKey>{0}</AuthKey>" + _
                     "</OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>" + _
                     "<RequestItem>AuthDevice</RequestItem>" + _
                     "{2}</AppReqSetDevicePermanentSetting>", _
                     m_AuthKey, m_LockKey, _AuthDeviceSettingMessage)

                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", _Request)
                _Response = m_Req.Request("AppReqSetDevicePermanentSetting", TimeOut, RetryTimeOut, _Request)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", _Response)

                ' Kept for callers whichever way the reply goes.
                m_Response = _Response
                'Get response, if OK then return TRUE 
                If (CMessageUtility.IsAck(_Response, m_MessageNamespace) = True) Then
                    ' An ack needs no parsing here; logging success is all that is left before
                    ' True.
                    log("WriteAuthDeviceSetting", True)
                Else
                    'if Not OK (NG, Timeout, incorrect response format... then return FALSE +event
                    m_Fault = CMessageUtility.GetFault(_Response, m_MessageNamespace)
                    ' m_Fault is assigned just before this call, as in every method of this class.
                    GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    'V4.0 E50再発対応 (E50以降の機種にてAuthDeviceをカードのみ⇔カード以外に設定変更したい場合、Config変更してから処理してください)
                    If ("CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) = False) Then
                        ' Reached for every fault except the one whose ErrorDescription equals the
                        ' exact, case-sensitive text tested above, which instead falls through to
                        ' Return True. A fault without detail or Result would throw on that
                        ' comparison and end in the Catch.
                        Return False
                    Else
                        '何もしない → True処理へ
                    End If
                End If
                ' Reached on an ack or on the one tolerated fault description.
                Return True
            Catch excep As Exception
                ' A failure by exception is logged under the same tag as a refused write.
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' WriteAuthentication
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAuthentication() As Boolean
            Dim _Response As String
            Dim _Request As String
            Dim TimeOut As Integer = 0
            ' The authentication writes pass 1000 as the retry value where the AuthDevice methods
            ' pass 0; what the value means is left to m_Req.Request.
            Dim RetryTimeOut As Integer = 1000
            ' The target device's IsAllowIPFilterSetting flag is passed as the third argument to
            ' GetAuthSettingMessage; the overload below lets the caller supply that flag instead.
            Try

                'generate Request Message for Writting
                Dim _AuthSettingMessage As String = _
                    CMessageUtility.GetAuthSettingMessage( _
                        m_targetDevice.DeviceData.Authentication.AuthSetting, _
                        m_MessageNamespace, _
                        m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting _
                    )
                ' RequestItem comes before OperatorInfo here, the reverse of the AuthDevice write;
                ' both bodies end with the settings XML spliced in as {2}.
                _Request = String.Format _
                    ("<AppReqSetDevicePermanentSetting>" + _
                     "<RequestItem>Authentication</RequestItem>" + _
                     "<OperatorInfo>" + _
                     "<AuthKey>{0}</AuthKey>" + _
                     "</OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>" + _
                     "{2}</AppReqSetDevicePermanentSetting>", _
                     m_AuthKey, m_LockKey, _AuthSettingMessage)

                ' These log tags differ from the overload's, so the XML of the two writes can be
                ' told apart in the log.
                myLogger.XmlLog("WriteAuthentication_In", _Request)
                _Response = m_Req.Request("AppReqSetDevicePermanentSetting", TimeOut, RetryTimeOut, _Request)
                myLogger.XmlLog("WriteAuthentication_Out", _Response)

                ' Kept for callers whichever way the reply goes.
                m_Response = _Response
                'Get response, if OK then return TRUE 
                If (CMessageUtility.IsAck(_Response, m_MessageNamespace) = True) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    'if Not OK (NG, Timeout, incorrect response format... then return FALSE +event
                    m_Fault = CMessageUtility.GetFault(_Response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    ' Any refusal is a failure here; no fault description is tolerated, unlike in
                    ' the AuthDevice write.
                    Return False
                End If
                Return True
            Catch excep As Exception
                ' An exception returns False without a log() entry, unlike the overload that takes
                ' a device.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' WriteAuthentication
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAuthentication(_Device As CDevice, CanNoAuthPrintFilter As Boolean) As Boolean
            Dim _Response As String
            Dim _Request As String
            Dim TimeOut As Integer = 0
            Dim RetryTimeOut As Integer = 1000
            ' Reads the auth setting from the passed device rather than m_targetDevice, and uses
            ' CanNoAuthPrintFilter in place of the target's IsAllowIPFilterSetting; the keys,
            ' m_Req, m_Response and m_Fault used are still this sequence's own.
            Try

                'generate Request Message for Writting
                Dim _AuthSettingMessage As String = CMessageUtility.GetAuthSettingMessage(_Device.DeviceData.Authentication.AuthSetting, m_MessageNamespace, CanNoAuthPrintFilter)
                _Request = String.Format _
                    ("<AppReqSetDevicePermanentSetting>" + _
                        "<RequestItem>Authentication</RequestItem>" + _
                        "<OperatorInfo>" + _
                            "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<LockKey>{1}</LockKey>" + _
                        "{2}</AppReqSetDevicePermanentSetting>", _
                     m_AuthKey, m_LockKey, _AuthSettingMessage)

                ' The XML log tags are distinct from the parameterless overload, while the log()
                ' result tag SetAuthPermanentSetting is shared with it.
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", _Request)
                _Response = m_Req.Request("AppReqSetDevicePermanentSetting", TimeOut, RetryTimeOut, _Request)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", _Response)

                ' The reply is stored in this sequence's m_Response even though the settings came
                ' from another device object.
                m_Response = _Response
                'Get response, if OK then return TRUE 
                If (CMessageUtility.IsAck(_Response, m_MessageNamespace) = True) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    'if Not OK (NG, Timeout, incorrect response format... then return FALSE +event
                    m_Fault = CMessageUtility.GetFault(_Response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    ' Same outcome rule as the other overload: only an ack returns True.
                    Return False
                End If
                Return True
            Catch excep As Exception
                ' Unlike the parameterless overload, a failure by exception is also logged.
                log("SetAuthPermanentSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetDevicePermanentSetting Tsi取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            Dim _ResponseString As String
            Dim _Request As String

            ' Uses the shared CDevice check on the SysObjectId; devices it matches skip the Tsi
            ' request and report success without touching m_Response.
            If CDevice.IsSparrow_1_2_SFP_Device(m_targetDevice.SysObjectId) = True Then
                Return True
            End If

            'Tsi設定取得要求
            _Request = String.Format _
                ("<AppReqGetDevicePermanentSetting>" + _
                 "<OperatorInfo>" + _
                 "<AuthKey>{0}</AuthKey>" + _
                 "</OperatorInfo>" + _
                 "<RequestItem>Tsi</RequestItem>" + _
                 "</AppReqGetDevicePermanentSetting>", _
                 m_AuthKey)

            ' Connect先未確定のため暫定
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", _Request)
                _ResponseString = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", _ResponseString)

                ' Kept for callers whichever way the reply goes.
                m_Response = _ResponseString
                If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                    log("GetTsiSetting", True)
                    ' On an ack, SetTsi fills PermanentSetting.Tsi on DeviceDataB02; if it reports
                    ' failure, the method fails even though the device accepted the request.
                    If (CMessageUtility.SetTsi(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) = False) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetTsiSetting", False)
                    ' Unlike the AuthDevice read, a refused Tsi read counts as a failure.
                    Return False
                End If

                Return True
            Catch excep As Exception
                ' Exceptions are logged under the same tag as a refused read.
                log("GetTsiSetting", False)
                Return False
            End Try

        End Function

#Region "ScanPermanentSetting"
        ''' <summary>
        ''' GetDevicePermanentSetting Scan取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim _ResponseString As String
            Dim _Request As String

            'Scan設定取得要求
            _Request = String.Format _
                ("<AppReqGetDevicePermanentSetting>" + _
                 "<OperatorInfo>" + _
                 "<AuthKey>{0}</AuthKey>" + _
                 "</OperatorInfo>" + _
                 "<RequestItem>Scan</RequestItem>" + _
                 "</AppReqGetDevicePermanentSetting>", _
                 m_AuthKey)

            ' Connect先未確定のため暫定
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", _Request)
                _ResponseString = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", _ResponseString)

                ' Kept for callers whichever way the reply goes.
                m_Response = _ResponseString
                If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                    log("GetScanSetting", True)
                    ' On an ack, SetScan fills PermanentSetting.Scan on DeviceDataB02; a parse
                    ' failure returns False without setting LastError.
                    If (CMessageUtility.SetScan(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = False) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    ' LastError is set to GET_OPTION only on a refused reply; a parse failure or
                    ' an exception returns False with LastError left as it was.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch excep As Exception
                log("GetScanSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' GetDevicePermanentSetting FileListStamp取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' The request asks for an offset range with Start 1 and Length 8, so the body carries
            ' <Start>1</Start><Length>8</Length>; changing these two values changes only that
            ' range.
            Dim _Start As Integer = 1
            Dim _Length As Integer = 8
            Dim _Request As String
            Dim _ResponseString As String

            'FileListStamp要求
            _Request = String.Format _
                ("<AppReqGetFileInfo>" + _
                 "<OperatorInfo>" + _
                 "<AuthKey>{0}</AuthKey>" + _
                 "</OperatorInfo>" + _
                 "<RequestItem>Stamp</RequestItem>" + _
                 "<ObtainCondition>" + _
                 "<Type>OffsetList</Type>" + _
                 "<OffsetRange>" + _
                 "<Start>{1}</Start>" + _
                 "<Length>{2}</Length>" + _
                 "</OffsetRange>" + _
                 "</ObtainCondition>" + _
                 "</AppReqGetFileInfo>", _
                 m_AuthKey, _Start, _Length)

            ' Connect先未確定のため暫定
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", _Request)
                ' This read goes through AppReqGetFileInfo with RequestItem Stamp rather than the
                ' permanent-setting request, yet its result lands in
                ' PermanentSetting.FileListStamp.
                _ResponseString = m_Req.Request("AppReqGetFileInfo", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", _ResponseString)

                m_Response = _ResponseString
                If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                    log("GetFileInfStamp", True)
                    ' SetFileListStamp receives the whole reply; a parse failure returns False
                    ' after a success entry has already been logged.
                    If (CMessageUtility.SetFileListStamp(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) = False) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFileInfStamp", False)
                    ' No LastError is set here, unlike the Scan read.
                    Return False
                End If

                Return True
            Catch excep As Exception
                log("GetFileInfStamp", False)
                Return False
            End Try
        End Function
#End Region

        ''' <summary>
        ''' GetDevicePermanentSetting Fax取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            Dim _ResponseString As String
            ' The whole request sits inside the check on IsSparrow_1_2_SFP_Device, the instance
            ' form here and the static form in the Tsi read; matching devices go straight to the
            ' final Else and return True.
            Dim _Request As String

            'SFPタイプ以外では取得
            If Not m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                'Fax設定取得要求
                _Request = String.Format _
                    ("<AppReqGetDevicePermanentSetting>" + _
                     "<OperatorInfo>" + _
                     "<AuthKey>{0}</AuthKey>" + _
                     "</OperatorInfo>" + _
                     "<RequestItem>Fax</RequestItem>" + _
                     "</AppReqGetDevicePermanentSetting>", _
                     m_AuthKey)

                ' Connect先未確定のため暫定
                Dim tcpTimeOut As Integer = 0
                Dim reTryTimeOut As Integer = 0

                Try
                    myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", _Request)
                    _ResponseString = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                    myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", _ResponseString)

                    m_Response = _ResponseString
                    If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                        log("GetFaxSetting", True)
                        ' On an ack, SetFax fills PermanentSetting.Fax on DeviceDataB02.
                        If (CMessageUtility.SetFax(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) = False) Then
                            Return False
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetFaxSetting", False)
                        ' Marked GET_OPTION like the Scan and CommonPaperHandling reads.
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If

                    Return True
                Catch excep As Exception
                    log("GetFaxSetting", False)
                    Return False
                End Try
            Else
                ' A skipped device counts as success without a request, leaving m_Response and
                ' PermanentSetting.Fax unchanged.
                Return True
            End If
        End Function

        ''' <summary>
        ''' GetDevicePermanentSetting CommonPaperHandling取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_CommonPaperHandling() As Boolean
            Dim _ResponseString As String
            Dim _Request As String

            'CommonPaperHandling設定取得要求
            _Request = String.Format _
                ("<AppReqGetDevicePermanentSetting>" + _
                 "<OperatorInfo>" + _
                 "<AuthKey>{0}</AuthKey>" + _
                 "</OperatorInfo>" + _
                 "<RequestItem>CommonPaperHandling</RequestItem>" + _
                 "</AppReqGetDevicePermanentSetting>", _
                 m_AuthKey)

            ' Connect先未確定のため暫定
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_In", _Request)
                _ResponseString = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_Out", _ResponseString)

                m_Response = _ResponseString
                If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                    log("GetCommonPaperHandlingSetting", True)
                    ' On an ack, SetCommonPaperHandling fills PermanentSetting.CommonPaperHandling
                    ' on DeviceDataB02.
                    If (CMessageUtility.SetCommonPaperHandling(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) = False) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCommonPaperHandlingSetting", False)
                    ' Same GET_OPTION marking as the Scan and Fax reads; other failure paths leave
                    ' LastError alone.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch excep As Exception
                log("GetCommonPaperHandlingSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetDevicePermanentSetting HeaderFooterInfリクエスト
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            Dim _ResponseString As String
            Dim _Request As String

            'HeaderFooter設定取得要求
            _Request = String.Format _
                ("<AppReqGetDevicePermanentSetting>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "<RequestItem>HeaderFooter</RequestItem>" + _
                "</AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            ' Connect先未確定のため暫定
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            '処理
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", _Request)
                _ResponseString = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", _ResponseString)

                m_Response = _ResponseString
                If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                    log("GetHeaderFooterInf", True)
                    ' The enable check runs only after a successful parse. It combines the newly
                    ' filled HeaderFooterInf with whatever Address.ProgramKeyCollection holds at
                    ' this moment, so its outcome depends on that collection's current contents.
                    If (CMessageUtility.SetHeaderFooterInf(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) = False) Then
                        Return False
                    Else
                        '取得したHeaderFooter情報とプログラムキー情報から、HeaderFooterの有効状態を更新する。
                        CMessageUtility.CheckHeaderHooterEnable(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    ' A refused read fails without setting LastError.
                    Return False
                End If

                Return True
            Catch excep As Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetDevicePermanentSetting NetworkFax取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            Dim _ResponseString As String
            Dim _Request As String

            'SFPタイプでは取得しない
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                ' These devices skip the request and succeed, so the SupportFunction flags below
                ' keep their earlier values.
                Return True
            End If

            'NetworkFax設定取得要求
            _Request = String.Format _
                ("<AppReqGetDevicePermanentSetting>" + _
                 "<OperatorInfo>" + _
                 "<AuthKey>{0}</AuthKey>" + _
                 "</OperatorInfo>" + _
                 "<RequestItem>NetworkFax</RequestItem>" + _
                 "</AppReqGetDevicePermanentSetting>", _
                 m_AuthKey)

            ' Connect先未確定のため暫定
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", _Request)
                _ResponseString = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", _ResponseString)

                m_Response = _ResponseString
                If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                    ' The log tag GetFaxSetting is shared with the Fax and I-Fax reads, so log
                    ' entries alone do not tell these three reads apart.
                    log("GetFaxSetting", True)
                    ' After a successful parse, IsSupportIpAddressFax and IsSupportSipAdapter are
                    ' both overwritten from the fetched NetworkFaxSetting, replacing any earlier
                    ' value. For example, a setting whose IsFaxTypeSipFax is true and
                    ' IsFaxTypeIPAddressFax false leaves IsSupportSipAdapter True and
                    ' IsSupportIpAddressFax False.
                    If (CMessageUtility.SetNetworkFax(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) = False) Then
                        Return False
                    Else
                        'If NetworkFax setting equals IpFax Setting
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax Then
                            'SupportFunction = Supported
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                        Else
                            'SupportFunction = Not supported
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                        End If

                        ' Tested independently of the IP address check, so both flags can end up
                        ' True, or both False, depending on what the two properties report.
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax Then
                            'SupportFunction = Supported
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        Else
                            'SupportFunction = Not supported
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        End If
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' A refused reply is logged but still returns True and leaves both
                    ' SupportFunction flags unchanged.
                    Return True
                End If

                Return True
            Catch excep As Exception
                log("GetFaxSetting", False)
                ' Only an exception makes this read fail once the request has been attempted,
                ' apart from a parse failure.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetDevicePermanentSetting I-Fax取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            Dim _ResponseString As String
            Dim _Request As String

            'I-Fax非対応の機種ではリクエストを行わない
            If Not isSupportInternetFax() Then
                ' Devices without Internet fax support are not asked; success is returned and
                ' PermanentSetting.Ifax keeps its current contents.
                Return True
            End If

            'I-Fax設定取得要求
            _Request = String.Format _
                ("<AppReqGetDevicePermanentSetting>" + _
                 "<OperatorInfo>" + _
                 "<AuthKey>{0}</AuthKey>" + _
                 "</OperatorInfo>" + _
                 "<RequestItem>Ifax</RequestItem>" + _
                 "</AppReqGetDevicePermanentSetting>", _
                 m_AuthKey)

            ' Connect先未確定のため暫定
            Dim tcpTimeOut As Integer = 0
            Dim reTryTimeOut As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", _Request)
                _ResponseString = m_Req.Request("AppReqGetDevicePermanentSetting", tcpTimeOut, reTryTimeOut, _Request)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", _ResponseString)

                m_Response = _ResponseString
                If (CMessageUtility.IsAck(_ResponseString, m_MessageNamespace) = True) Then
                    log("GetFaxSetting", True)
                    ' On an ack, SetIFax fills PermanentSetting.Ifax on DeviceDataB02.
                    If (CMessageUtility.SetIFax(_ResponseString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) = False) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_ResponseString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' Unlike the NetworkFax read, a refused I-Fax read counts as a failure.
                    Return False
                End If

                Return True
            Catch excep As Exception
                log("GetFaxSetting", False)
                Return False
            End Try

        End Function

#Region "Feature_Authentication"

        ''' <summary>
        ''' True only for the UserAuthAndTrack simple mode, read from DeviceDataB02's auth setting
        ''' at call time; with no Try, an exception while reading that chain propagates to the
        ''' caller.
        ''' </summary>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            '#5096 SDKにてModelの条件分岐を行うのをやめた
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' UserAuth and UserAuthAndTrack give True; TrackAccount, TrackPasswordOnly and None give
        ''' False, and any other mode value falls out of the Select to the final False.
        ''' </summary>
        Protected Function isSupportUser() As Boolean
            '#5096 SDKにてModelの条件分岐を行うのをやめた
            Dim _AuthType = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                Case CAuthSetting.EAuthModeSimple.None
                    Return False
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Only the two Track modes give False; every other mode, including None and both user
        ''' modes, gives True. An exception while reading the chain, for instance from a missing
        ''' auth setting, yields False instead of propagating.
        ''' </summary>
        Protected Function isSupportPublicUser() As Boolean
            Try
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        Return False
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case Else
                        Return True
                End Select
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

    End Class

#End Region

End Namespace
