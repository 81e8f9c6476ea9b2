' Reads and writes permanent device settings and authentication data through the device's OpenAPI
' XML requests. Every request method follows the same path. It builds a request string with
' m_AuthKey, sends it through m_Req.Request, logs the request and the reply, and keeps the raw
' reply in m_Response. It then checks for an Ack and either hands the reply to a CMessageUtility
' parser or records m_Fault and calls GetOpenApiError. Parsed results are written into
' m_targetDevice.DeviceDataB02, and the isSupport/get helpers later read that same object to
' decide which requests apply. User lists and counters are fetched in pages of 100 and stop at the
' first page that comes back short.
Imports DRADEVIO.BaseLayer.Lib
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.Parser
Imports DRADEVIO.OpenAPISDK.UTILITY
Imports System.Windows.Forms
Imports DRADEVIO.bt.TransLib
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Exception
Imports DRADEVIO.bt.TransLib.Exception
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "フィールド"

#End Region

#Region "GetDevicePermanentSetting"

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ファイルリストスタンプ情報を取得します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' With START_NO = 1 and MAX_SEARCH_NO = 8, one request asks for the stamp entries at
            ' offsets 1 through 8; there is no paging loop, so entries past the eighth are never
            ' requested.
            Const START_NO As Integer = &H1 '登録番号開始番号
            Const MAX_SEARCH_NO As Integer = &H8 '検索する最大数

            Dim SendMessage As String
            Dim ResponseMessage As String
            ' Both values are passed unchanged to m_Req.Request; these settings requests use 0 for
            ' both, while the user and counter requests below use an Interval of 1000.
            Dim trycount As Integer = 0
            Dim Interval As Integer = 0

            ' String.Format places the auth key, the start offset and the length into the XML
            ' template by position ({0}, {1}, {2}), so the argument order must match the
            ' placeholders.
            SendMessage = String.Format("<AppReqGetFileInfo>" _
                                            & "<OperatorInfo>" _
                                            & "<AuthKey>{0}</AuthKey>" _
                                            & "</OperatorInfo>" _
                                            & "<RequestItem>Stamp</RequestItem>" _
                                            & "<ObtainCondition>" _
                                            & "<Type>OffsetList</Type>" _
                                            & "<OffsetRange>" _
                                            & "<Start>{1}</Start>" _
                                            & "<Length>{2}</Length>" _
                                            & "</OffsetRange>" _
                                            & "</ObtainCondition>" _
                                            & "</AppReqGetFileInfo>", m_AuthKey, START_NO, MAX_SEARCH_NO)
            Try
                ' The request is logged before sending and the reply after, each under its own
                ' "_In"/"_Out" tag, so the log shows a request even when the call then throws.
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", SendMessage)
                ResponseMessage = m_Req.Request("AppReqGetFileInfo", trycount, Interval, SendMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", ResponseMessage)
                ' m_Response is stored before the Ack check, so the raw reply is available to
                ' callers on both the success and the fault path.
                m_Response = ResponseMessage 'for error status in presentation layer

                ' Only an Ack reply is parsed; any other reply is treated as a fault document.
                If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) Then
                    log("GetFileInfStamp", True)
                    ' The parser fills the existing FileListStamp object in place. If parsing
                    ' fails, the method returns False without setting m_Fault, so the fault fields
                    ' still hold whatever they held before.
                    If CMessageUtility.SetFileListStamp(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) = False Then
                        Return False
                    End If
                Else
                    ' m_Fault must be set before GetOpenApiError is called, since that call
                    ' follows immediately on the same fault path in every method here.
                    m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFileInfStamp", False)

                    Return False
                End If
                Return True
            Catch ex As System.Exception
                ' An exception from the request or from parsing is turned into False with only a
                ' log entry; m_Fault and m_Response are not refreshed here, so m_Response may
                ' still hold an earlier reply if Request itself threw.
                log("GetFileInfStamp", False)
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ファックス情報を取得します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            Dim SendMessage As String
            Dim ResponseMessage As String
            Dim trycount As Integer = 0
            Dim Interval As Integer = 0

            ' Same request shape as the other permanent-setting reads; only the RequestItem value
            ' (Fax) selects which block the device returns.
            SendMessage = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Fax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", SendMessage)
                ResponseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", trycount, Interval, SendMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", ResponseMessage)
                m_Response = ResponseMessage 'for error status in presentation layer

                If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    ' The Fax settings object under PermanentSetting is filled in place by the
                    ' parser.
                    If CMessageUtility.SetFax(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' Of the permanent-setting reads, only this refusal path records LastError
                    ' (GET_OPTION); the exception path below leaves LastError untouched.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As System.Exception
                log("GetFaxSetting", False)
                Return False
            End Try

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ヘッダー・フッター情報を取得します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            Dim SendMessage As String
            Dim ResponseMessage As String
            Dim trycount As Integer = 0
            Dim Interval As Integer = 0

            ' RequestItem HeaderFooter asks for the header and footer block of the permanent
            ' settings.
            SendMessage = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>HeaderFooter</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", SendMessage)
                ResponseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", trycount, Interval, SendMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", ResponseMessage)
                m_Response = ResponseMessage 'for error status in presentation layer

                If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) Then
                    log("GetHeaderFooterInf", True)
                    If CMessageUtility.SetHeaderFooterInf(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) = False Then
                        Return False
                    End If

                    'When SCC get HeaderFooter with device that is supported header and footer. It will...
                    'Open all ProgrameKey for address of device
                    Dim objHFInfo As CHeaderFooterInf = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf
                    ' Runs only after a successful parse, so it reads the freshly filled
                    ' header/footer object and applies it to the address book's
                    ' ProgramKeyCollection; a parse failure returns before the program keys are
                    ' touched.
                    CMessageUtility.CheckHeaderHooterEnable(objHFInfo, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)

                Else
                    m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    Return False
                End If
                Return True
            Catch ex As System.Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ネットワークファックス情報を取得します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            Dim SendMessage As String
            Dim ResponseMessage As String
            Dim trycount As Integer = 0
            Dim Interval As Integer = 0

            ' RequestItem NetworkFax returns the network fax settings, which are also used below
            ' to derive two support flags.
            SendMessage = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>NetworkFax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", SendMessage)
                ResponseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", trycount, Interval, SendMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", ResponseMessage)
                m_Response = ResponseMessage 'for error status in presentation layer

                If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If CMessageUtility.SetNetworkFax(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) = False Then
                        Return False
                    End If

                    ' The IP address fax flag in SupportFunction is overwritten on every
                    ' successful call to match the parsed fax type, so it always reflects the
                    ' latest reply rather than any earlier value.
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax = True) Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If

                    ' The SIP adapter support flag is derived the same way from the SIP fax type
                    ' and is likewise overwritten each time.
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True) Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If
                Else
                    ' The fault is still recorded in m_Fault and logged even though the method
                    ' reports success, so a caller can inspect it while the sequence carries on.
                    m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    'return True : when get fax failed then continue get FaxNinjaSetting
                    Return True
                End If
                Return True
            Catch ex As System.Exception
                ' Unlike a device refusal, an exception still yields False.
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Internet fax block of the permanent settings. It returns True without sending
        ''' anything when isSupportInternetFax reports no support, so callers can invoke it
        ''' unconditionally.
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            If Not isSupportInternetFax() Then
                Return True
            End If

            Dim SendMessage As String
            Dim ResponseMessage As String
            Dim trycount As Integer = 0
            Dim Interval As Integer = 0

            ' RequestItem Ifax selects the Internet fax block; the parsed result goes into
            ' PermanentSetting.Ifax.
            SendMessage = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", SendMessage)
                ResponseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", trycount, Interval, SendMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", ResponseMessage)
                m_Response = ResponseMessage 'for error status in presentation layer

                If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If CMessageUtility.SetIFax(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    Return False
                End If
                Return True
            Catch ex As System.Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

#End Region

#Region "GetAuth"

        ''' <summary>
        ''' True only when the simplified auth mode is exactly UserAuthAndTrack; every other mode
        ''' gives False.
        ''' </summary>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Maps the simplified auth mode to whether users are managed. UserAuth and
        ''' UserAuthAndTrack give True; TrackAccount, MiddleServer and None give False.
        ''' </summary>
        Protected Function isSupportUser() As Boolean
            Dim EMode As String
            EMode = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType

            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case CAuthSetting.EAuthModeSimple.None
                    Return False
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select
        End Function


        'return True if Device support user
        'For PC auth and HDD auth
        Protected Function isSupportPublicUser() As Boolean
            Try
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case CAuthSetting.EAuthModeSimple.MiddleServer
                        Return False
                    Case CAuthSetting.EAuthModeSimple.None
                        Return False
                    Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                        Return True
                End Select

                Return True
            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   check whether device support authenticate device
        ''' </summary>
        ''' <returns>True: support authenticate device</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Protected Function isSupportAuthDevice() As Boolean
            ' Reads the configured device auth method from the permanent settings, which must
            ' already have been loaded for this answer to mean anything.
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            ' The DeviceAndExtServer auth type overrides the method check and always yields False.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If

            Dim EMode As String
            EMode = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType

            ' A Nothing or empty method means no auth device, and this check also guards the
            ' Equals calls below against a null reference.
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return False
            End If


            ' Only the exact, case-sensitive values BiometricAuth and CardAuth count as an auth
            ' device; any other value gives False.
            If deviceAuthMethod.Equals("BiometricAuth") Then
                Return True
            End If
            If deviceAuthMethod.Equals("CardAuth") Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Returns the primary auth data type as stored in the device's AuthDeviceSetting, with no
        ''' check of whether an auth device is configured.
        ''' </summary>
        Protected Function GetAuthDataType() As CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' Same as GetAuthDataType but for the second card type field, AuthDataCardType2.
        ''' </summary>
        Protected Function GetAuthDataType2() As CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   check whether device support authenticate device
        ''' </summary>
        ''' <returns>True: support authenticate device</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            ' Unlike isSupportAuthDevice, this ignores the DeviceAndExtServer auth type and looks
            ' only at whether the method is BiometricAuth.
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return False
            End If

            If deviceAuthMethod.Equals("BiometricAuth") Then
                Return True
            End If

            Return False
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   check whether device support authenticate device card
        ''' </summary>
        ''' <returns>True: support authenticate device card</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Protected Function isSupportAuthDeviceCard() As Boolean
            ' True only for the exact method CardAuth; like the biometric check, it does not look
            ' at the auth type.
            Dim deviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If deviceAuthMethod Is Nothing OrElse "".Equals(deviceAuthMethod) Then
                Return False
            End If

            If deviceAuthMethod.Equals("CardAuth") Then
                Return True
            End If

            Return False
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   get card type
        ''' </summary>
        ''' <returns>card type: FeliCa(xxxx) or MIFARE(xxxx)</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Protected Function getCardType() As String
            ' Returns the card type only when the method is CardAuth; empty, Nothing,
            ' BiometricAuth and any unknown method all give an empty string.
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
        ''' Same decision path as getCardType but returns CardType2 from the card auth setting.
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

        ''' <summary>
        ''' Tracking applies unless the track type is None or the simplified auth mode is
        ''' MiddleServer. TrackType must not be Nothing here, since Equals is called on it directly.
        ''' </summary>
        Protected Function isSupportTrack() As Boolean
            Dim ETrackType As String
            ETrackType = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType

            If ETrackType.Equals("None") Then
                Return False
            ElseIf (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' True only for the exact track type Password; any other value, including None, gives
        ''' False.
        ''' </summary>
        Protected Function isTrackTypePasswordOnly() As Boolean
            Dim ETrackType As String
            ETrackType = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If ETrackType.Equals("Password") Then
                Return True
            End If
            Return False
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ﾕｰｻﾞｰ認証情報を取得します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function GetUserAuthSetting() As Boolean
            ' When the device does not manage users, there is nothing to fetch and the method
            ' reports success without sending a request.
            If Not isSupportUser() Then
                Return True
            End If
            Const START_NO As Integer = 1 '取得開始番号
            Const MAX_SEARCH_NO As Integer = 100 '取得する最大数
            Dim SendMessage As String
            Dim RxMessage As String
            Dim trycount As Integer = 0
            ' The user and counter requests pass an Interval of 1000 to m_Req.Request, unlike the
            ' settings reads above, which pass 0.
            Dim Interval As Integer = 1000
            Dim result As Integer

            Dim itemNum As Integer = MAX_SEARCH_NO
            Dim i As Integer

            ' Offset base added to every page start; it stays 0 unless the auth type is
            ' DeviceAndExtServer, in which case paging begins at 30000 + 1.
            Dim DEFAULT_INDEX As Integer = 0
            Try
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                    DEFAULT_INDEX = 30000
                End If
                ' Reads at most 10 pages of 100 users, so no more than 1000 entries are requested
                ' in one call; reaching the tenth full page simply ends the loop with success.
                For i = 1 To 10

                    ' Page start is (i - 1) * 100 + 1 + DEFAULT_INDEX. For example, page 3 asks
                    ' for offset 201 with length 100, or offset 30201 in DeviceAndExtServer mode.
                    SendMessage = String.Format("<AppReqGetUserAuthSetting>" _
                                                & "<OperatorInfo>" _
                                                & "<AuthKey>{0}</AuthKey>" _
                                                & "</OperatorInfo>" _
                                                & "<UserListCondition>" _
                                                & "<UserType>User</UserType>" _
                                                & "<ObtainCondition>" _
                                                & "<Type>OffsetList</Type>" _
                                                & "<OffsetRange>" _
                                                & "<Start>{1}</Start>" _
                                                & "<Length>{2}</Length>" _
                                                & "</OffsetRange>" _
                                                & "</ObtainCondition>" _
                                                & "<BackUp>true</BackUp>" _
                                                & "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                                                & "</UserListCondition>" _
                                                & "</AppReqGetUserAuthSetting>", _
                                                    m_AuthKey, (i - 1) * itemNum + START_NO + DEFAULT_INDEX, itemNum)

                    myLogger.XmlLog("GetUserAuthSetting_In", SendMessage)
                    RxMessage = m_Req.Request("AppReqGetUserAuthSetting", trycount, Interval, SendMessage)
                    myLogger.XmlLog("GetUserAuthSetting_Out", RxMessage)
                    m_Response = RxMessage 'for error status in presentation layer

                    If CMessageUtility.IsAck(RxMessage, m_MessageNamespace) Then
                        ' SetUserList adds the users from this page to UserCollection and returns
                        ' the number it handled, which drives the end-of-list test below.
                        result = CMessageUtility.SetUserList(RxMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection())
                        log("GetUserAuthSetting", True)
                        ' A page with fewer than 100 entries is taken as the last page. If the
                        ' total is an exact multiple of 100, one more request follows and ends the
                        ' loop by returning fewer.
                        If result < itemNum Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(RxMessage, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserAuthSetting", False)
                        ' In DeviceAndExtServer mode a refused page still counts as success, so
                        ' users already added from earlier pages are kept and the sequence
                        ' continues.
                        If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                            Return True
                        End If
                        Return False
                    End If
                Next
                Return True
            Catch ex As System.Exception
                log("GetUserAuthSetting", False)
                Return False
            End Try

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ﾕｰｻﾞｰカウンタを取得します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function GetUserCounter() As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            Const START_NO As Integer = 1 '取得開始番号
            Const MAX_SEARCH_NO As Integer = 100 '取得する最大数
            Dim SendMessage As String
            Dim RxMessage As String
            Dim trycount As Integer = 0
            Dim Interval As Integer = 1000
            Dim result As Integer
            ' Maps each user's AuthNo to that user's index in UserCollection, so the counter
            ' parser can find a user without searching the list.
            Dim UserInfoHashTable As New Hashtable

            Dim itemNum As Integer = MAX_SEARCH_NO
            Dim i As Integer

            Dim DEFAULT_INDEX As Integer = 0
            ' Counter pages use the same 30000 offset base as the user list in DeviceAndExtServer
            ' mode, so both reads walk the same offset range.
            If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                DEFAULT_INDEX = 30000
            End If

            Try
                'Create usernumber hash for set counter quickly
                Dim j As Integer
                ' The map holds only users already in UserCollection, so the collection is
                ' expected to be filled first, as GetUserAuthSetting does. A duplicate AuthNo
                ' keeps the last index because the Hashtable indexer overwrites.
                For j = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    UserInfoHashTable(m_targetDevice.DeviceDataB02.Authentication.UserCollection(j).AuthUserSetting.AuthNo) = j
                Next

                ' Same paging scheme as the user list: up to 10 pages of 100, with the page start
                ' computed the same way.
                For i = 1 To 10
                    SendMessage = String.Format("<AppReqGetAuthCounter>" _
                                                & "<OperatorInfo>" _
                                                & "<AuthKey>{0}</AuthKey>" _
                                                & "</OperatorInfo>" _
                                                & "<UserCounterListCondition>" _
                                                & "<UserType>User</UserType>" _
                                                & "<ObtainCondition>" _
                                                & "<Type>OffsetList</Type>" _
                                                & "<OffsetRange>" _
                                                & "<Start>{1}</Start>" _
                                                & "<Length>{2}</Length>" _
                                                & "</OffsetRange>" _
                                                & "</ObtainCondition>" _
                                                & "</UserCounterListCondition>" _
                                                & "</AppReqGetAuthCounter>", _
                                                m_AuthKey, (i - 1) * itemNum + START_NO + DEFAULT_INDEX, itemNum)

                    myLogger.XmlLog("GetUserCounter_In", SendMessage)
                    RxMessage = m_Req.Request("AppReqGetAuthCounter", trycount, Interval, SendMessage)
                    myLogger.XmlLog("GetUserCounter_Out", RxMessage)
                    m_Response = RxMessage 'for error status in presentation layer

                    If CMessageUtility.IsAck(RxMessage, m_MessageNamespace) Then
                        ' SetUserCounter receives both the collection and the AuthNo-to-index map
                        ' and returns the number of counter entries in the page, which the
                        ' short-page test below relies on.
                        result = CMessageUtility.SetUserCounter(RxMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection(), UserInfoHashTable)
                        log("GetUserCounter", True)
                        If result < itemNum Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(RxMessage, m_MessageNamespace)
                        GetOpenApiError()
                        ' This refusal path sets LastError to GETAUTH_USER_COUNTER before logging;
                        ' unlike the user list, a refusal here is always a failure regardless of
                        ' auth type.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetUserCounter", False)
                        Return False
                    End If
                Next
                Return True
            Catch ex As System.Exception
                log("GetUserCounter", False)
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ﾕｰｻﾞｰカウンタを設定します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' Writes counters back one user per request and does nothing, with success, when the
            ' device does not manage users.
            If Not isSupportUser() Then
                Return True
            End If
            Dim SendMessage As String
            Dim RxMessage As String
            Dim trycount As Integer = 0
            Dim Interval As Integer = 1000

            Dim requestMsg As String
            Dim i As Integer
            Dim userInfo As CUserInfo
            Try
                ' Users are sent in collection order. An empty collection sends nothing and
                ' returns True.
                For i = 0 To _UserInfoCollection.Count - 1
                    userInfo = _UserInfoCollection.Item(i)
                    ' CMessageUtility.GetUserCounter builds the counter XML fragment for one user,
                    ' and that fragment is placed verbatim at {2} in the request.
                    requestMsg = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(i))
                    ' Each write carries both the auth key and m_LockKey, so the lock must already
                    ' be held and m_LockKey set before this method runs.
                    SendMessage = String.Format("<AppReqSetAuthCounter>" _
                                                & "<OperatorInfo>" _
                                                & "<AuthKey>{0}</AuthKey>" _
                                                & "</OperatorInfo>" _
                                                & "<BackUp>true</BackUp>" _
                                                & "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                                                & "<LockKey>{1}</LockKey>" _
                                                & "{2}" _
                                                & "</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, requestMsg)

                    myLogger.XmlLog("SetUserCounter_In", SendMessage)
                    RxMessage = m_Req.Request("AppReqSetAuthCounter", trycount, Interval, SendMessage)
                    myLogger.XmlLog("SetUserCounter_Out", RxMessage)
                    m_Response = RxMessage 'for error status in presentation layer

                    If CMessageUtility.IsAck(RxMessage, m_MessageNamespace) Then
                        ' The user name is passed to log so that success and failure entries
                        ' identify which user's counter was written.
                        log("SetUserCounter", True, userInfo.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(RxMessage, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetUserCounter", False, userInfo.AuthUserSetting.UserName)
                        ' Stops at the first refused user; counters already written for earlier
                        ' users stay on the device, so a failure can leave a partial update.
                        Return False
                    End If
                    ' userInfo is cleared after each user, so a later log call cannot reuse a
                    ' previous user's name.
                    userInfo = Nothing
                Next

                Return True
            Catch ex As System.Exception
                ' The exception path logs the word "Exception" in place of a user name, because
                ' the user being processed is not carried into the Catch.
                log("SetUserCounter", False, "Exception")
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''   ﾄﾗｯｷﾝグカウンタを設定します
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' --------------------------------------------------------------------
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' Applies only when isSupportTrack allows tracking. Otherwise it returns True without
            ' sending anything, mirroring the user-counter write.
            If Not isSupportTrack() Then
                Return True
            End If
            Dim SendMessage As String
            Dim RxMessage As String
            Dim trycount As Integer = 0
            Dim Interval As Integer = 1000

            Dim requestMsg As String
            Dim i As Integer
            Dim trackInfo As CTrackInfo
            Try
                ' One AppReqSetTrackCounter request per track entry, in collection order. An empty
                ' collection returns True.
                For i = 0 To _TrackInfoCollection.Count - 1
                    trackInfo = _TrackInfoCollection.Item(i)
                    ' CMessageUtility.GetTrackCounter builds the counter fragment for one track
                    ' entry, which is placed at {2} after the LockKey element.
                    requestMsg = CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(i))
                    SendMessage = String.Format("<AppReqSetTrackCounter>" _
                                                & "<OperatorInfo>" _
                                                & "<AuthKey>{0}</AuthKey>" _
                                                & "</OperatorInfo>" _
                                                & "<BackUp>true</BackUp>" _
                                                & "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                                                & "<LockKey>{1}</LockKey>" _
                                                & "{2}" _
                                                & "</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, requestMsg)

                    myLogger.XmlLog("SetTrackCounter_In", SendMessage)
                    RxMessage = m_Req.Request("AppReqSetTrackCounter", trycount, Interval, SendMessage)
                    myLogger.XmlLog("SetTrackCounter_Out", RxMessage)
                    m_Response = RxMessage 'for error status in presentation layer

                    If CMessageUtility.IsAck(RxMessage, m_MessageNamespace) Then
                        ' The track name identifies the entry in both the success and the failure
                        ' log.
                        log("SetTrackCounter", True, trackInfo.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(RxMessage, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetTrackCounter", False, trackInfo.TrackSetting.TrackName)
                        ' As with user counters, the first refusal ends the loop, and entries
                        ' written before it are not rolled back.
                        Return False
                    End If
                    trackInfo = Nothing
                Next

                Return True
            Catch ex As System.Exception
                ' Any exception in building, sending or logging a track entry ends the whole write
                ' with False and a generic log entry.
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try
        End Function

#End Region

    End Class

End Namespace
