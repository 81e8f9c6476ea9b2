' Reads the device's permanent administrator settings and its user-authentication list over XML
' request/reply messages, and answers yes/no questions about the authentication setup that is
' already loaded. Each getter follows the same path: build the request XML around m_AuthKey, log
' it, send it through m_Req.Request, log the reply and keep it in m_Response, then test for an
' ACK. An ACK reply is parsed by a CMessageUtility setter into the matching part of
' m_targetDevice.DeviceDataB02. A fault reply stores m_Fault and calls GetOpenApiError. The
' isSupport and getCardType helpers only read m_targetDevice, so they give meaningful answers only
' after the settings they inspect have been loaded.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Property"

        '↓2011/07/29 Add----------------------------------------

        '2011/07/29 Add↑----------------------------------------

#End Region

        '''****************************************************************************************************
        ''' <summary>
        ''' Deviceからの供給機器情報
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            ' Fetches the Tsi block of the permanent settings and writes it into
            ' PermanentSetting.Tsi on the target device. It returns True only when the reply is an
            ' ACK and SetTsi reports success. Every other outcome returns False.
            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            ' Only the RequestItem value changes between the permanent-setting getters in this
            ' file, and it selects which settings block the device returns. The AuthKey is
            ' inserted as-is with String.Format.
            strXML = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Tsi</RequestItem></AppReqGetDevicePermanentSetting>", strAuthKey)

            ' Both function codes are passed to m_Req.Request as zero by every settings and
            ' file-info request in this file. Only the user-list request passes other values.
            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                ' The request and the reply are logged under paired _In/_Out tags, so each
                ' exchange can be matched in the XML log.
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", strXML)

                ' 2010_03.31 add <S>
                response = m_Req.Request("AppReqGetDevicePermanentSetting", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", response)
                ' The raw reply is kept in m_Response before it is checked, so the last reply is
                ' still available after this method returns, whether it succeeded or failed.
                m_Response = response
                ' 2010_03.31 add <E>

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetTsiSetting", True)
                    ' When the setter reports a parse failure, the method returns False without
                    ' setting m_Fault or LastError, and nothing marks the failure in the log.
                    ' Whatever the setter wrote before it failed stays on the target object.
                    ret = CMessageUtility.SetTsi(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi)
                    If Not ret Then
                        Return False
                    End If
                Else

                    ' m_Fault is assigned before GetOpenApiError is called, so the fault parsed
                    ' from this reply is already in place when GetOpenApiError runs.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetTsiSetting", False)
                    ' On this fault path LastError is left unchanged. The Scan, Fax and
                    ' CommonPaperHandling getters set it to GET_OPTION instead.
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception from the request, the logging or the parsing becomes a plain
                ' False. m_Fault is not touched here, so it may still hold a fault from an earlier
                ' call.
                log("GetTsiSetting", False)
                Return False
            End Try
        End Function

        '''****************************************************************************************************
        ''' <summary>
        ''' Deviceからの機器スキャン機能
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            ' Loads the Scan block into PermanentSetting.Scan. It follows the same request, ACK
            ' and parse sequence as the Tsi getter, and it differs only in the request item and in
            ' how it reports a fault.
            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            strXML = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Scan</RequestItem></AppReqGetDevicePermanentSetting>", strAuthKey)

            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", strXML)

                ' 2010_03.31 add <S>
                response = m_Req.Request("AppReqGetDevicePermanentSetting", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", response)
                m_Response = response
                ' 2010_03.31 add <E>

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetScanSetting", True)
                    ret = CMessageUtility.SetScan(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan)
                    If Not ret Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    ' LastError is set after GetOpenApiError has run, so callers that check
                    ' LastError see GET_OPTION for a fault reply to this request.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetScanSetting", False)
                Return False
            End Try
        End Function

        '''****************************************************************************************************
        ''' <summary>
        ''' Deviceからの陰影定義
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' Fetches the stamp file list with the file-info request rather than the
            ' permanent-setting request, and stores it in PermanentSetting.FileListStamp.
            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            ' Requests one window of the list: it starts at offset 1 and asks for 8 entries.
            ' Entries beyond the eighth are not requested by this method.
            Dim offsetStart As Integer = 1
            Dim offsetLength As Integer = 8

            ' The ObtainCondition uses Type OffsetList with a Start and Length range, which is the
            ' same paging form the user-list request uses further down.
            strXML = String.Format("<AppReqGetFileInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Stamp</RequestItem><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></AppReqGetFileInfo>", strAuthKey, offsetStart, offsetLength)

            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", strXML)

                ' 2010_03.31 add <S>
                response = m_Req.Request("AppReqGetFileInfo", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", response)
                m_Response = response
                ' 2010_03.31 add <E>

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetFileInfStamp", True)
                    ' The fault path below leaves LastError unchanged, just as the Tsi getter
                    ' does.
                    ret = CMessageUtility.SetFileListStamp(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp)
                    If Not ret Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFileInfStamp", False)
                    Return False
                End If

                Return True

            Catch Exp As Exception
                log("GetFileInfStamp", False)
                Return False
            End Try
        End Function

        '''****************************************************************************************************
        ''' <summary>
        ''' Deviceからのfax機能設定取得
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            ' Loads the Fax block into PermanentSetting.Fax. A fault reply sets LastError to
            ' GET_OPTION, and a parse failure or an exception returns False without setting it.
            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            strXML = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Fax</RequestItem></AppReqGetDevicePermanentSetting>", strAuthKey)

            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", strXML)

                ' 2010_03.31 add <S>
                response = m_Req.Request("AppReqGetDevicePermanentSetting", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", response)
                m_Response = response
                ' 2010_03.31 add <E>

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    ret = CMessageUtility.SetFax(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax)
                    If Not ret Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' Setting LastError here, after the fault has been stored, matches the Scan
                    ' getter.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

        '''****************************************************************************************************
        ''' <summary>
        ''' CommonPaperHandlingSettingの取得
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_CommonPaperHandling() As Boolean
            ' Loads the CommonPaperHandling block into PermanentSetting.CommonPaperHandling, using
            ' the same ACK, parse and fault handling as the Fax getter, including LastError =
            ' GET_OPTION on a fault.
            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            strXML = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>CommonPaperHandling</RequestItem></AppReqGetDevicePermanentSetting>", strAuthKey)

            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_In", strXML)

                ' 2010_03.31 add <S>
                response = m_Req.Request("AppReqGetDevicePermanentSetting", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_Out", response)
                m_Response = response
                ' 2010_03.31 add <E>

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetCommonPaperHandlingSetting", True)
                    ret = CMessageUtility.SetCommonPaperHandling(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling)
                    If Not ret Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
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

        '''****************************************************************************************************
        ''' <summary>
        ''' Deviceからのヘッダフッタ情報
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            ' Loads the header/footer block into PermanentSetting.HeaderFooterInf. After a
            ' successful parse it also runs an enable check against the address data.
            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            strXML = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>HeaderFooter</RequestItem></AppReqGetDevicePermanentSetting>", strAuthKey)

            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", strXML)

                ' 2010_03.31 add <S>
                response = m_Req.Request("AppReqGetDevicePermanentSetting", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", response)
                m_Response = response
                ' 2010_03.31 add <E>

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetHeaderFooterInf", True)
                    ret = CMessageUtility.SetHeaderFooterInf(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf)
                    If Not ret Then
                        Return False
                    End If

                    ' This runs only after SetHeaderFooterInf has succeeded. It receives both the
                    ' freshly parsed header/footer data and the target's
                    ' Address.ProgramKeyCollection, so its outcome depends on what that collection
                    ' holds when this method is called.
                    CMessageUtility.CheckHeaderHooterEnable(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)

                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try
        End Function

        '''****************************************************************************************************
        ''' <summary>
        ''' ネットワーク認証設定機能
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            ' Loads the network-fax permanent settings, then derives two support flags from them.
            ' Unlike the other getters, a fault reply from the device counts as success here.
            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            strXML = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>NetworkFax</RequestItem></AppReqGetDevicePermanentSetting>", strAuthKey)

            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", strXML)

                response = m_Req.Request("AppReqGetDevicePermanentSetting", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' This getter logs under the same "GetFaxSetting" tag as the Fax and IFax
                    ' getters, so the log alone does not show which of the three requests produced
                    ' an entry.
                    log("GetFaxSetting", True)

                    ' NetWork-Fax機能
                    ret = CMessageUtility.SetNetworkFax(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf)
                    If Not ret Then
                        Return False
                    End If

                    'IpAdressFaxのサポートをセット
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If

                    'SipFaxのサポートをセット
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If

                Else

                    ' m_Fault is still stored and GetOpenApiError still runs, but LastError is not
                    ' set. On this path, and when SetNetworkFax fails, the two support flags keep
                    ' whatever values they held before.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)

                    ' 2016/06/02 MSAPPS-929 Add Start 
                    ' DeviceにNetwork-Faxの設定が存在しない場合はスキップ。LastErrorを設定せず失敗扱いにしない。
                    Return True
                    ' 2016/06/02 MSAPPS-929 Add End 
                End If

                ' An ACK reply whose settings parsed successfully ends here with True, after both
                ' support flags have been written.
                Return True

            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

        '''****************************************************************************************************
        ''' <summary>
        ''' Internet-Fax読込
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            'サポート判断
            If Not Me.isSupportInternetFax() Then
                ' When isSupportInternetFax returns False, no request is sent and Ifax is left as
                ' it was. The method still returns True, so the caller's sequence treats the skip
                ' as success.
                Return True
            End If

            Dim strXML As String
            Dim strAuthKey As String = m_AuthKey
            Dim response As String
            Dim ret As Boolean

            ' The request item is spelled "Ifax", and it fills PermanentSetting.Ifax below.
            strXML = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", strAuthKey)

            Dim SCPFuncCode As Integer = 0
            Dim NPFuncCode As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", strXML)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", SCPFuncCode, NPFuncCode, strXML)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    ' The fault path in this getter returns False and leaves LastError unchanged.
                    ret = CMessageUtility.SetIFax(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax)
                    If Not ret Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        '''ユーザ認証をサポートするかを判定
        ''' </summary>
        ''' <returns>True:接種するか、False:サポートしないか</returns>
        ''' <remarks></remarks>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            ' Returns True only for the UserAuthAndTrack simple mode. The plain UserAuth mode
            ' gives False here, whereas isSupportUser accepts it.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        '''ユーザ認証をサポートするかを判定
        ''' </summary>
        ''' <returns>True:接種するか、False:サポートしないか</returns>
        ''' <remarks></remarks>
        Protected Function isSupportUser() As Boolean
            Dim authTypeStr As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType

            ' UserAuth and UserAuthAndTrack return True, while TrackAccount, MiddleServer and None
            ' return False. Any other mode leaves the Select without a Return, so the function
            ' yields Boolean's default of False.
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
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

        '******************************************************************************
        '　接続そう置がSCSの場合はPublicUserモードが無いためその判定をする
        '******************************************************************************
        ''' <summary>
        '''接続装置がSCSの場合はPublicUserモードが無いためその判定をする
        ''' </summary>
        ''' <returns>Trueは非公開モード</returns>
        ''' <remarks></remarks>
        Protected Function isSupportPublicUser() As Boolean
            ' Returns False for TrackAccount and MiddleServer, and True for every other simple
            ' mode, including None.
            Try
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case CAuthSetting.EAuthModeSimple.MiddleServer
                        Return False
                    Case Else
                        Return True
                End Select
            Catch ex As Exception
                ' An exception raised while reading the authentication settings gives False, the
                ' same answer as the excluded modes.
                Return False
            End Try

        End Function

        '******************************************************************************
        ' 機能:isSupportAuthDevice
        ' 引数:なし
        ' 戻値:なし
        ' 機能説明:DeviceAuthMethod がBiometricAuth,Cardであればtrueを返す。
        ' その他例外であればfalseを返す。
        '******************************************************************************
        ''' <summary>
        'DeviceAuthMethod がBiometricAuth,Cardであればtrueを返す。
        ' その他例外であればfalseを返す。
        ''' </summary>
        ''' <returns>Trueは非公開モード</returns>
        ''' <remarks></remarks>
        Protected Function isSupportAuthDevice() As Boolean
            ' Answers True only when the device authentication method is exactly "BiometricAuth"
            ' or "CardAuth" and the AuthType is not "DeviceAndExtServer".
            Dim type As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            ' This AuthType check runs before the method check, so with "DeviceAndExtServer" the
            ' result is False even when DeviceAuthMethod is "CardAuth".
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If

            ' A Nothing or empty method string gives False before any Equals call is made on it.
            ' All comparisons are exact and case-sensitive.
            If type Is Nothing OrElse type.Equals("") Then
                Return False
            End If

            If type.Equals("BiometricAuth") Then
                Return True
            ElseIf type.Equals("CardAuth") Then
                Return True
            End If

            '上記以外の場合サポートしない。
            Return False
        End Function


        ''' <summary>
        ''' Returns AuthDeviceSetting.AuthDataType unchanged, without consulting DeviceAuthMethod.
        ''' </summary>
        Protected Function GetAuthDataType() As CAuthDeviceSetting.AuthDataTypeEnum
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' This is the second-type counterpart: it returns AuthDataCardType2 as the same enum type,
        ''' and it also ignores DeviceAuthMethod.
        ''' </summary>
        Protected Function GetAuthDataType2() As CAuthDeviceSetting.AuthDataTypeEnum
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        '******************************************************************************
        ' 機能:isSupportAuthDeviceBiometric
        ' 引数:なし
        ' 戻値:なし
        ' 機能説明:DeviceAuthMethod がBiometricAuthであればtrueを返す。
        ' その他例外であればfalseを返す。
        '******************************************************************************
        ''' <summary>
        'DeviceAuthMethod がBiometricAuthであればtrueを返す。
        ' その他例外であればfalseを返す。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            ' This check is biometric-only and, unlike isSupportAuthDevice, it does not check
            ' AuthType. So with "DeviceAndExtServer" it can return True where isSupportAuthDevice
            ' returns False.
            Dim type As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If type Is Nothing OrElse type.Equals("") Then
                Return False
            End If

            If type.Equals("BiometricAuth") Then
                Return True
            End If

            '上記以外の場合サポートしない。
            Return False
        End Function
        '******************************************************************************
        ' 機能:isSupportAuthDeviceCard
        ' 引数:なし
        ' 戻値:なし
        ' 機能説明:DeviceAuthMethod がCardであればtrueを返す。
        ' その他例外であればfalseを返す。
        '******************************************************************************
        ''' <summary>
        'DeviceAuthMethod がCardであればtrueを返す。
        ' その他例外であればfalseを返す。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportAuthDeviceCard() As Boolean
            ' The card-only counterpart of isSupportAuthDeviceBiometric. It returns True for
            ' "CardAuth" whatever the AuthType is.
            Dim type As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If type Is Nothing OrElse type.Equals("") Then
                Return False
            End If

            If type.Equals("CardAuth") Then
                Return True
            End If

            '上記以外の場合サポートしない。
            Return False
        End Function

        '******************************************************************************
        ' 機能:getCardType
        ' 引数:なし
        ' 戻値:"BasicType","SonyType"のいずれか
        ' 機能説明:DeviceAuthMethod  "BasicType","SonyType"を取得する。
        ' その他例外であればfalseを返す。
        '******************************************************************************
        ''' <summary>
        'DeviceAuthMethod  "BasicType","SonyType"を取得する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function getCardType() As String
            ' Returns the configured CardType only when the method is "CardAuth". A Nothing,
            ' empty, "BiometricAuth" or any other method gives "". A caller therefore cannot tell
            ' "no card authentication" apart from a card type that is itself empty.
            Dim type As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If type Is Nothing OrElse type.Equals("") Then
                Return ""
            End If

            If type.Equals("BiometricAuth") Then
                Return ""
            End If

            If type.Equals("CardAuth") Then
                ' The card type string is returned as stored, with no check against expected
                ' values.
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If

            '上記以外の場合サポートしない。
            Return ""
        End Function

        ' 2013/06/04 Add Start
        Protected Function getCardType2() As String
            ' Follows the same rules as getCardType but returns CardType2, giving "" unless the
            ' method is "CardAuth".
            Dim type As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If type Is Nothing OrElse type.Equals("") Then
                Return ""
            End If

            If type.Equals("BiometricAuth") Then
                Return ""
            End If

            If type.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            End If

            '上記以外の場合サポートしない。
            Return ""
        End Function
        ' 2013/06/04 Add End

        '******************************************************************************
        ' 機能:isSupportTrack
        ' 引数:なし
        ' 戻値:なし
        ' 機能説明:TrackTypeがNone以外で、simpleAuthenticateModeがCard以外であればtrueを返す。
        ' その他例外であればfalseを返す。
        '******************************************************************************
        ''' <summary>
        'TrackTypeがNone以外で、simpleAuthenticateModeがCard以外であればtrueを返す。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportTrack() As Boolean
            ' Returns False when TrackType is exactly "None" or the simple mode is MiddleServer,
            ' and True otherwise. Unlike the other helpers, TrackType is used without a Nothing
            ' check.
            Dim type As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType

            If type.Equals("None") Then                 ' 2010_03.09 modify
                Return False
            End If

            ' This check runs only when TrackType is not "None". For example, TrackType "Password"
            ' under MiddleServer gives False, and under UserAuthAndTrack it gives True.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isTrackTypePasswordOnly() As Boolean
            ' True only for an exact, case-sensitive match of "Password". Any other track type,
            ' including "None", gives False.
            Dim type As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType

            If type.Equals("Password") Then
                Return True
            End If

            Return False
        End Function

        '''****************************************************************************************************
        ''' <summary>
        ''' ユーザ認証設定
        ''' </summary>
        ''' <returns>処理の成否</returns>
        ''' <remarks>
        '''▽2011/12/08
        ''' </remarks>
        Public Function GetUserAuthSetting() As Boolean
            'mod start 2017/01/11

            'サポート判断
            If Not isSupportUser() Then
                ' When the mode has no user authentication, no request is sent and UserCollection
                ' is left as it was. The method returns True so that the surrounding sequence
                ' continues.
                Return True
            End If

            'mod end 2017/01/11

            ' 2012/03/12 AUTH-31 Add Start
            Dim startNo As Integer = 0                 '開始Index
            ' Pages hold 100 users each, and there are at most ten pages, so at most 1000 users
            ' can be read. That total matches MAX_MaxAllGetInfoSum, and gapNo shifts every page
            ' start by its value.
            Dim MAX_MaxAllGetInfoSum As Integer = 1000 '最大値
            Dim MAX_GetCount As Integer = 100          '1回に取得する件数
            Dim gapNo As Integer = 0                   '位置調整
            ' 2012/03/12 AUTH-31 Add End
            Dim isContinue As Boolean = False

            Try
                ' Each pass fetches one page. A full page continues to the next pass, a short page
                ' leaves the loop through Exit For, and a fault returns at once.
                For i As Integer = 1 To 10
                    Dim strXML As String
                    Dim response As String
                    ' Start is (i - 1) * 100 + 1 + gapNo. With gapNo = 0 this gives 1 for i = 1,
                    ' 101 for i = 2 and 901 for i = 10, and each page asks for 100 entries.
                    strXML = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey, ((i - 1) * MAX_GetCount + 1) + gapNo, MAX_GetCount)
                    myLogger.XmlLog("GetUserAuthSetting_In", strXML)
                    ' Unlike the settings getters, this request passes startNo (0) and
                    ' MAX_MaxAllGetInfoSum (1000) in the two code arguments of m_Req.Request.
                    response = m_Req.Request("AppReqGetUserAuthSetting", startNo, MAX_MaxAllGetInfoSum, strXML)
                    myLogger.XmlLog("GetUserAuthSetting_Out", response)
                    m_Response = response
                    Dim UserCount As Integer                                   'ユーザ情報数
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        ' SetUserList writes into the shared UserCollection on every page and
                        ' returns the count used to decide paging. Users from page 1 are written
                        ' before page 2 is requested.
                        UserCount = CMessageUtility.SetUserList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)
                        ' A count of 100 or more means the page was full. For example, page 1
                        ' returning 100 users leads to a request starting at 101, and a page
                        ' returning 37 users ends the loop.
                        If isContinue OrElse UserCount >= MAX_GetCount Then
                            Continue For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserAuthSetting", False)
                        ' A fault on any page counts as success only when AuthType is
                        ' "DeviceAndExtServer". Users written by earlier pages stay in the
                        ' collection in either case.
                        If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                    ' This is reached after a short page, and it ends paging with the users
                    ' collected so far.
                    Exit For
                Next

                ' This is also reached when all ten passes were full pages, so any users beyond
                ' 1000 are never requested.
                Return True
            Catch ex As Exception
                log("GetUserAuthSetting", False)
                Return False
            End Try
        End Function

    End Class
End Namespace
