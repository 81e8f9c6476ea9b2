' Reads and writes a device's permanent settings and user authentication data by exchanging XML
' request messages with the device. Each public method follows the same pattern: format an XML
' body with m_AuthKey (and m_LockKey for writes), log it, send it through m_Req.Request, store the
' reply in m_Response, and check it with CMessageUtility.IsAck. On an ACK, the Get methods parse
' the reply into m_targetDevice.DeviceDataB02. On a non-ACK, they store the fault in m_Fault and
' call GetOpenApiError. The protected isSupport and get helpers only read the stored device data,
' so their answers depend on Get methods having filled it first.
Imports DRADEVIO.bt.psa.v4.SdkLibV41.B02
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "m_targetDevice"
#End Region

#Region "m_Req"
#End Region


#Region "m_Response"
#End Region

#Region "m_AuthKey"
#End Region

#Region "m_LockKey"
#End Region

#Region "m_MessageNamespace"
#End Region

#Region "m_Fault"
#End Region

#Region "myLogger"
#End Region


#Region " デバイス設定   "

        ''' <summary>
        ''' 認証デバイスの設定を書き込み
        ''' </summary>
        ''' <returns>成功した場合はTrue, 失敗した場合はFalse</returns>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            ' Both values are 0. They are passed as the second and third arguments of
            ' m_Req.Request, the same places where WriteAuthentication passes 0 and 1000.
            Dim localTimeoutMs As Integer = 0
            Dim wSkipAck As Integer = 0
            Dim msg As String
            Try
                ' AuthKey 認証 時、AuthDeviceは書き込まない. '(v3.01)
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                    Then
                    ' Nothing is sent in this case, and the method still reports success.
                    ' m_Response and m_Fault keep whatever an earlier call left in them. The check
                    ' reads DeviceData, while GetAuthDataType reads DeviceDataB02.
                    Return True
                End If
                '  本文作成
                Dim sBody1, sBody2 As String
                ' The serialized AuthDevice setting is placed after RequestItem inside the request
                ' root.
                sBody1 = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace) 'V3.01'  
                ' The element order here is OperatorInfo, LockKey, RequestItem, then the setting
                ' body. m_AuthKey and m_LockKey are inserted into the XML exactly as they are
                ' stored.
                sBody2 = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sBody1)
                ' The _In and _Out log tags bracket the exchange, so the body that was sent and
                ' the reply can be matched in the XML log.
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", sBody2)
                ' The request name passed here is the same as the root element of the body.
                msg = m_Req.Request("AppReqSetDevicePermanentSetting", wSkipAck, localTimeoutMs, sBody2)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", msg)
                'Response msg set
                m_Response = msg

                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    ' Only an ACK counts as success. The write returns True at the end of the
                    ' method without parsing anything from the reply.
                    log("WriteAuthDeviceSetting", True)
                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    ' m_Fault is assigned before GetOpenApiError, which takes no arguments, is
                    ' called. Keep that order if this branch is changed.
                    log("WriteAuthDeviceSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' Any exception inside the Try becomes False, whether it comes from building the
                ' body, the request or the ACK check. If the request already returned, m_Response
                ' holds its reply.
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Sends Authentication.AuthSetting from m_targetDevice.DeviceData. Unlike the AuthDevice
        ''' write, RequestItem comes before OperatorInfo in this body.
        ''' </summary>
        Public Function WriteAuthentication() As Boolean
            Dim wMode As Integer = 0
            ' A timeout of 1000 and a mode of 0 are passed to Request. The Get methods pass 0 and
            ' 0 instead.
            Dim wTimeOut As Integer = 1000
            Dim setting As DataObjectV41.Device.UserAuth.CAuthSetting
            Dim msg As String
            Try
                '  設定値読込
                setting = m_targetDevice.DeviceData.Authentication.AuthSetting

                '  本文作成
                Dim sBody1, sBody2 As String
                ' GetAuthSettingMessage turns the setting into the XML fragment that follows
                ' LockKey.
                sBody1 = CMessageUtility.GetAuthSettingMessage(setting, m_MessageNamespace)
                sBody2 = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sBody1)
                myLogger.XmlLog("WriteAuthentication_In", sBody2)
                '  パススルー送信
                msg = m_Req.Request("AppReqSetDevicePermanentSetting", wMode, wTimeOut, sBody2)
                myLogger.XmlLog("WriteAuthentication_Out", msg)
                'Response msg set
                m_Response = msg

                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    '  戻り値読込

                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Takes the setting from the given _Device instead of m_targetDevice. The keys, the
        ''' namespace, m_Response and m_Fault still belong to this sequence, so a call with another
        ''' device still changes this object's state.
        ''' </summary>
        Public Function WriteAuthentication(ByVal _Device As DataObjectV41.CDevice) As Boolean
            Dim wMode As Integer = 0
            Dim wTimeOut As Integer = 1000
            Dim setting As DataObjectV41.Device.UserAuth.CAuthSetting
            Dim msg As String
            Try
                '  設定値読込
                setting = _Device.DeviceData.Authentication.AuthSetting

                '  本文作成
                Dim sBody1, sBody2 As String
                sBody1 = CMessageUtility.GetAuthSettingMessage(setting, m_MessageNamespace)
                sBody2 = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sBody1)
                ' The _with_AuthSetting log tags tell this overload apart from the parameterless
                ' one in the XML log.
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", sBody2)
                '  パススルー送信
                msg = m_Req.Request("AppReqSetDevicePermanentSetting", wMode, wTimeOut, sBody2)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", msg)
                'Response msg set
                m_Response = msg
                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures under the same tag as a non-ACK reply.
                log("SetAuthPermanentSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' TSI設定取得
        ''' </summary>
        ''' <returns>成功した場合はTrue, 失敗した場合はFalse</returns>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean

            ' Get requests carry only the AuthKey and a RequestItem, with no LockKey.
            Dim sBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Tsi</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", sBody)
                ' Get requests pass 0 for both numeric Request arguments.
                Dim msg As String = m_Req.Request("AppReqGetDevicePermanentSetting", 0, 0, sBody)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", msg)
                'Response msg set
                m_Response = msg
                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("GetTsiSetting", True)
                    ' An ACK alone is not enough. SetTsi must also parse the reply into
                    ' PermanentSetting.Tsi, and if it fails the method returns False even though
                    ' success has already been logged.
                    If Not CMessageUtility.SetTsi(msg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) Then
                        Return False
                    End If
                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    log("GetTsiSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetTsiSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Scan設定取得
        ''' </summary>
        ''' <returns>成功した場合はTrue, 失敗した場合はFalse</returns>
        Public Function GetDevicePermanentSetting_Scan() As Boolean

            ' Same request shape as the Tsi getter, with Scan as the RequestItem.
            Dim sBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Scan</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", sBody)
                Dim msg As String = m_Req.Request("AppReqGetDevicePermanentSetting", 0, 0, sBody)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", msg)
                'Response msg set
                m_Response = msg
                ' 戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("GetScanSetting", True)
                    ' The parsed reply goes into DeviceDataB02 PermanentSetting.Scan, and a parse
                    ' failure makes the method return False.
                    If Not CMessageUtility.SetScan(msg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        Return False
                    End If
                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    ' Assigned after GetOpenApiError, so on a non-ACK reply LastError ends as
                    ' GET_OPTION whatever the fault mapping produced.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetScanSetting", False)
                Return False
            End Try
            Return True

        End Function

        ''' <summary>
        ''' スタンプ設定情報取得
        ''' </summary>
        ''' <returns>成功した場合はTrue, 失敗した場合はFalse</returns>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' The offset range asks for entries starting at 1 with length 8, which covers entries
            ' 1 to 8. The two values fill the Start and Length elements.
            Dim wStart As Integer = 1
            Dim wLength As Integer = 8

            ' This uses the AppReqGetFileInfo message with a Stamp RequestItem and an OffsetList
            ' condition, not the permanent-setting request.
            Dim sBody As String = String.Format("<AppReqGetFileInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Stamp</RequestItem><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></AppReqGetFileInfo>", m_AuthKey, wStart, wLength)

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", sBody)
                Dim msg As String = m_Req.Request("AppReqGetFileInfo", 0, 0, sBody)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", msg)
                'Response msg set
                m_Response = msg
                ' 戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("GetFileInfStamp", True)
                    ' The stamp list is parsed into PermanentSetting.FileListStamp. Only the range
                    ' requested above can be in the reply.
                    If Not CMessageUtility.SetFileListStamp(msg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) Then
                        Return False
                    End If
                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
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
        ''' Fax設定取得
        ''' </summary>
        ''' <returns>成功した場合はTrue, 失敗した場合はFalse</returns>
        Public Function GetDevicePermanentSetting_Fax() As Boolean

            ' Same request shape as the other permanent-setting getters, with Fax as the
            ' RequestItem.
            Dim sBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Fax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", sBody)
                Dim msg As String = m_Req.Request("AppReqGetDevicePermanentSetting", 0, 0, sBody)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", msg)
                'Response msg set
                m_Response = msg
                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    ' Fax data is parsed into PermanentSetting.Fax, and a parse failure returns
                    ' False.
                    If Not CMessageUtility.SetFax(msg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) Then
                        Return False
                    End If


                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' As in the Scan getter, LastError is overwritten with GET_OPTION after the
                    ' fault mapping.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
            Return True

        End Function

        ''' <summary>
        ''' HeaderFooter設定取得
        ''' </summary>
        ''' <returns>成功した場合はTrue, 失敗した場合はFalse</returns>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean

            ' Same request shape as the other getters, with HeaderFooter as the RequestItem.
            Dim sBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>HeaderFooter</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                '  パススルー送信
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", sBody)
                Dim msg As String = m_Req.Request("AppReqGetDevicePermanentSetting", 0, 0, sBody)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", msg)
                'Response msg set
                m_Response = msg
                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("GetHeaderFooterInf", True)
                    ' CheckHeaderHooterEnable is called only when this parse succeeds. It receives
                    ' the parsed header/footer data together with the Address
                    ' ProgramKeyCollection.
                    If Not CMessageUtility.SetHeaderFooterInf(msg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) Then
                        Return False
                    End If

                    'For Program Key
                    CMessageUtility.CheckHeaderHooterEnable(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)

                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try
            Return True

        End Function


#Region "必要備品・IPアドレスFAXの情報取得"
        ''Ver3.0
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean

            ' Same request shape as the other getters, with NetworkFax as the RequestItem.
            Dim sBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>NetworkFax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                '  パススルー送信
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", sBody)
                Dim msg As String = m_Req.Request("AppReqGetDevicePermanentSetting", 0, 0, sBody)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", msg)
                'Response msg set
                m_Response = msg
                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    ' This method logs under the same GetFaxSetting tag as
                    ' GetDevicePermanentSetting_Fax and GetDevicePermanentSetting_IFax.
                    log("GetFaxSetting", True)
                    ' The reply is parsed into NetworkFaxPermanentInf. The support flags below are
                    ' updated only when this parse succeeds.
                    If Not CMessageUtility.SetNetworkFax(msg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) Then
                        Return False
                    Else

                        'IP アドレスFAX機器有り
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax = True Then
                            ' IsSupportIpAddressFax is set from IsFaxTypeIPAddressFax, to True or
                            ' False, on each successful read. A value left from an earlier read is
                            ' always replaced.
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                        Else
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                        End If
                        'SIP アダプタ有り
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True Then
                            ' IsSupportSipAdapter follows IsFaxTypeSipFax in the same way. For
                            ' example, a reply without SIP fax clears a True flag left by a
                            ' previous device read.
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        Else
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False

                        End If

                    End If
                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
                    log("GetFaxSetting", False)

                    Return True
                End If
            Catch ex As Exception

                log("GetFaxSetting", False)
                Return False
            End Try
            Return True

        End Function
#End Region


        ''' <summary>
        ''' Reads the Internet fax setting only when isSupportInternetFax allows it.
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean

            If Not isSupportInternetFax() Then
                ' An unsupported device counts as success without any request being sent, so
                ' m_Response is left unchanged.
                Return True
            End If

            ' The RequestItem value is written as Ifax.
            Dim sBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                '  パススルー送信
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", sBody)
                Dim msg As String = m_Req.Request("AppReqGetDevicePermanentSetting", 0, 0, sBody)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", msg)
                'Response msg set
                m_Response = msg
                '  戻り値チェック
                If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    ' The reply is parsed into PermanentSetting.Ifax, and a parse failure returns
                    ' False.
                    If Not CMessageUtility.SetIFax(msg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) Then
                        Return False
                    End If
                Else
                    '  戻り値読込
                    m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                    '戻り値をLastErrorにマッピングする
                    GetOpenApiError()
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

#Region " ユーザ情報取得、設定   "

        ''' <summary>ユーザ認証と運用管理の認証が存在する場合</summary>
        ''' <returns>試験可能のためTrueを返す</returns>
        Protected Function isSupportUserAuthAndTrack() As Boolean

            ' Returns True only when SimpleAuthenticateMode is exactly UserAuthAndTrack. Every
            ' other mode gives False.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> _
               DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack _
               Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>ユーザ認証が存在する場合<br/>認証の種類がDeviceもしくはServer</summary>
        ''' <returns>Device/Serverの場合True</returns>
        Protected Function isSupportUser() As Boolean
            ' The comparisons below are ordinal and case-sensitive, so "device" or "SERVER" gives
            ' False.
            Dim _authType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType

            If _authType.Equals("Device") Then
                Return True
            End If
            If _authType.Equals("Server") Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>Public User存在確認。
        ''' </summary>
        ''' <returns>Public User存在する場合、True。
        ''' </returns>
        Protected Function isSupportPublicUser() As Boolean
            Try
                ' A None mode gives False. Any other mode returns the stored IsPublicUser flag.
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None, _
                         DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                        Return False
                    Case Else
                        Return m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsPublicUser
                End Select
            Catch ex As Exception
                ' An exception while reading the settings chain is reported as no public user, not
                ' passed on to the caller.
                Return False
            End Try
        End Function
        ''' <summary>認証デバイスの認証種類が存在する場合</summary>
        ''' <returns>認証の種類がBiometrをサポート、またはCardの場合Trueを返す</returns>
        Protected Function isSupportAuthDevice() As Boolean
            ' A Nothing or empty method gives False. Of the string values, only BiometricAuth and
            ' CardAuth give True.
            Dim _type As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If _type Is Nothing OrElse "".Equals(_type) Then
                Return False
            End If
            If _type.Equals("BiometricAuth") Then
                Return True
            End If
            If _type.Equals("CardAuth") Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>認証デバイスが存在する場合<br/>AuthDataTypeを取得</summary>
        ''' <returns>AuthDataType/ID入力がない場合はAuthKeyを返す</returns>
        Protected Function GetAuthDataType() As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' Returns the stored value without a request. It reads DeviceDataB02, not the
            ' DeviceData object checked by WriteDevicePermanentSetting_AuthDevice.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function
        ''' <summary>
        ''' Same as GetAuthDataType, but for the second card data type, which V4.1 data does not hold.
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' Always returns None, whatever the device data holds.
            Return DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
        End Function

        ''' <summary>認証デバイスの認証の種類がBiometrAuthか</summary>
        ''' <returns>サポートしていればTrueを返す</returns>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            ' True only for an exact "BiometricAuth". Nothing and empty give False.
            Dim _type As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If _type Is Nothing OrElse "".Equals(_type) Then
                Return False
            End If
            If _type.Equals("BiometricAuth") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>認証デバイスの認証の種類がCardAuthか</summary>
        ''' <returns>サポートしていればTrueを返す</returns>
        Protected Function isSupportAuthDeviceCard() As Boolean
            ' True only for an exact "CardAuth". Nothing and empty give False.
            Dim _type As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If _type Is Nothing OrElse "".Equals(_type) Then
                Return False
            End If
            If _type.Equals("CardAuth") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>認証デバイスの認証の種類がNFC(Felica TypeB)をサポート、またはCardの場合<br/>
        ''' 該当する場合はカード種別を返す</summary>
        ''' <returns>カード種別 DefaultSystemCode or SystemCodeHexnumber</returns>
        Protected Function getCardType() As String
            ' Returns the stored CardType only when the method is "CardAuth". Every other case,
            ' including Nothing, empty and "BiometricAuth", returns an empty string.
            Dim _type As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If _type Is Nothing OrElse "".Equals(_type) Then
                Return ""
            End If
            If _type.Equals("BiometricAuth") Then
                Return ""
            End If
            If _type.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If
            Return ""
        End Function
        ''' <summary>
        ''' Same branching as getCardType, but returns CardAuthSetting.CardType2.
        ''' </summary>
        Protected Function getCardType2() As String
            Dim _type As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If _type Is Nothing OrElse "".Equals(_type) Then
                Return ""
            End If
            If _type.Equals("BiometricAuth") Then
                Return ""
            End If
            If _type.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            End If
            Return ""
        End Function

        ''' <summary>運用管理が存在する場合<br/>認証の種類がNone以外</summary>
        ''' <returns>"None"ではなく、なんらかの設定がされている場合はTrue</returns>
        Protected Function isSupportTrack() As Boolean
            ' Only an exact "None" gives False, so an empty TrackType, for example, gives True.
            Dim _type As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If _type.Equals("None") Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>運用管理、設定がパスワードのみ</summary>
        ''' <returns>運用管理設定がパスワードのみであったときTrueを返す</returns>
        Protected Function isTrackTypePasswordOnly() As Boolean
            ' True only for an exact "Password" TrackType.
            Dim _type As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If _type.Equals("Password") Then
                Return True
            End If
            Return False
        End Function


        ''' <summary>ユーザ認証情報を取得</summary>
        ''' <returns>成功した場合はTrue, 失敗した場合はFalse</returns>
        Public Function GetUserAuthSetting() As Boolean

            ' A device without Device or Server user authentication counts as success, and no
            ' request is sent.
            If Not isSupportUser() Then ' ユーザがサポートされていない場合は対象外
                Return True
            End If

            Dim sStart As Integer = 0   ' ユーザ情報取得時 全件取得にするために 0 を設定
            Dim nCount As Integer
            ' limit is passed as the third argument of every page request.
            Dim limit As Integer = 1000
            ' sLen is both the page length requested and the count that decides whether another
            ' page is fetched.
            Dim sLen As Integer = 100
            Try
                ' At most 10 pages are requested, so at most 10 × 100 = 1000 user entries are
                ' read.
                For i = 1 To 10
                    ' Start is (i - 1) * sLen + 1. For example, i = 1 gives 1, i = 3 gives 201 and
                    ' i = 10 gives 901, each with a length of 100.
                    Dim sBody As String = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType>" + _
                                                         "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition>" + _
                                                         "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", _
                                                         m_AuthKey, (i - 1) * sLen + 1, sLen)
                    myLogger.XmlLog("GetUserAuthSetting_In", sBody)
                    ' The same sStart of 0 is sent as the second argument for every page. Only the
                    ' Start value in the body moves forward.
                    Dim msg As String = m_Req.Request("AppReqGetUserAuthSetting", sStart, limit, sBody)
                    myLogger.XmlLog("GetUserAuthSetting_Out", msg)
                    'Response msg set
                    m_Response = msg
                    If CMessageUtility.IsAck(msg, m_MessageNamespace) Then
                        ' Each ACKed page is handed to SetUserList together with the same
                        ' UserCollection. Its return value decides whether paging continues.
                        nCount = CMessageUtility.SetUserList(msg, m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)
                        ' A page with fewer than 100 entries ends the loop. If the total is an
                        ' exact multiple of 100, one more page is requested before the loop stops
                        ' or the ten-page cap is reached.
                        If nCount < sLen Then
                            Exit For
                        End If
                    Else
                        '  戻り値読込
                        m_Fault = CMessageUtility.GetFault(msg, m_MessageNamespace)
                        '戻り値をLastErrorにマッピングする
                        GetOpenApiError()
                        log("GetUserAuthSetting", False)
                        ' A fault on any page returns False. Pages already handed to SetUserList
                        ' are not rolled back.
                        Return False
                    End If
                Next
            Catch ex As Exception
                log("GetUserAuthSetting", False)
                Return False
            End Try
            ' Also reached when all 10 pages came back full.
            Return True
        End Function


#End Region

    End Class


End Namespace
