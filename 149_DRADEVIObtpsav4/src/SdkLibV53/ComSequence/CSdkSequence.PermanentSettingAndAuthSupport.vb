' These members read a device's permanent settings and its user-authentication data, and store the
' results in m_targetDevice.DeviceDataB02. Every fetch method follows the same steps: it builds an
' XML request string that carries m_AuthKey and sends it through m_Req.Request, logging the
' request before the call and the response after. It then stores the response in m_Response and
' checks it with CMessageUtility.IsAck. An acknowledged response is parsed into the matching
' DeviceDataB02 object; any other response is recorded in m_Fault and followed by GetOpenApiError.
' The protected predicates read settings that are already loaded to decide whether a fetch or
' login applies. GetUserCounter finds each user by AuthNo in UserCollection, so GetUserAuthSetting
' has to fill that collection first.
Imports System.IO.Compression
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ProgressInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComVariables.EAccessModel
Imports DRADEVIO.bt.psa.v4.SdkCommLibV53
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComVariables


Namespace SdkLibV53.ComSequence
    ''' <summary>
    ''' シーケンスクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence

#Region "変数定義"


#End Region

#Region "デバイスパーマネント"
        ''' <summary>
        ''' デバイスパーマネント情報の取得（TSI情報取得）
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            ' FUNC_NAME is only the tag passed to log() and differs from the method name, so a
            ' search of the logs must use this value.
            Const FUNC_NAME As String = "GetTsiSetting"

            Const FUNC_REQ As String = "AppReqGetDevicePermanentSetting"
            ' The request asks for one item, Tsi, and authenticates with m_AuthKey, which is
            ' concatenated without escaping, so the key has to be valid XML text.
            Dim req As String = "<AppReqGetDevicePermanentSetting>" +
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                    "<RequestItem>Tsi</RequestItem>" +
                    "</AppReqGetDevicePermanentSetting>"

            ' Both timeout arguments are zero; what zero means is up to m_Req.Request, and every
            ' permanent-setting fetch here passes the same values.
            Dim minTimeOut As Integer = 0
            Dim timeOut As Integer = 0
            Dim ret As String
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", req)
                ' The reply comes back as a raw XML string, and the rest of the method reads it
                ' only through CMessageUtility with m_MessageNamespace.
                ret = m_Req.Request(FUNC_REQ, minTimeOut, timeOut, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", ret)

                ' m_Response is set before the ack check, so it holds the device's last reply even
                ' when the method returns False.
                m_Response = ret
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    log(FUNC_NAME, True)

                    ' The Ack is logged as a success before parsing, so a reply that SetTsi cannot
                    ' apply still returns False after a success entry has been written to the log.
                    If Not CMessageUtility.SetTsi(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) Then
                        Return False
                    End If
                Else
                    ' On a Nack, the fault is parsed from the same reply before GetOpenApiError
                    ' runs, so that call can use m_Fault.
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log(FUNC_NAME, False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception from the request, the logging or the parsing is turned into False;
                ' m_Fault is not updated on this path and may still hold an older fault.
                log(FUNC_NAME, False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスパーマネント情報の取得（Scan情報取得）
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            ' This works like the Tsi fetch but asks for Scan and parses into
            ' PermanentSetting.Scan.
            Const FUNC_NAME As String = "GetScanSetting"

            Const FUNC_REQ As String = "AppReqGetDevicePermanentSetting"
            Dim req As String = "<AppReqGetDevicePermanentSetting>" +
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                    "<RequestItem>Scan</RequestItem>" +
                    "</AppReqGetDevicePermanentSetting>"

            Dim minTimeOut As Integer = 0
            Dim timeOut As Integer = 0
            Dim ret As String
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", req)
                ret = m_Req.Request(FUNC_REQ, minTimeOut, timeOut, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    log(FUNC_NAME, True)

                    If Not CMessageUtility.SetScan(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' After the failure is logged, LastError is set to GET_OPTION, and that value
                    ' is what LastError holds when this path returns False.
                    log(FUNC_NAME, False)
                    'フォルダリストが存在していない場合エラー終了を行わない
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスパーマネント情報の取得（FileListStamp情報取得）
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' The Stamp list is read through AppReqGetFileInfo, not the permanent-setting request,
            ' so the reply has a different shape.
            Const FUNC_NAME As String = "GetFileInfStamp"

            Const FUNC_REQ As String = "AppReqGetFileInfo"
            ' The request asks for the Stamp list by offset, not by name.
            Const ITEM_STAMP As String = "Stamp"
            Const TYPE_OFFSETLIST As String = "OffsetList"

            ' With start 1 and length 8 the request covers offsets 1 through 8, and only this
            ' single page is fetched.
            Dim start As Integer = 1
            Dim length As Integer = 8
            Dim req As String = "<AppReqGetFileInfo>" +
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                    "<RequestItem>" + ITEM_STAMP + "</RequestItem>" +
                    "<ObtainCondition>" +
                    "<Type>" + TYPE_OFFSETLIST + "</Type>" +
                    "<OffsetRange>" +
                    "<Start>" + start.ToString() + "</Start>" +
                    "<Length>" + length.ToString() + "</Length>" +
                    "</OffsetRange>" +
                    "</ObtainCondition>" +
                    "</AppReqGetFileInfo>"

            Dim minTimeOut As Integer = 0
            Dim timeOut As Integer = 0
            Dim ret As String
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", req)
                ret = m_Req.Request(FUNC_REQ, minTimeOut, timeOut, req)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    log(FUNC_NAME, True)
                    ' The parsed stamps go into PermanentSetting.FileListStamp, and a parse
                    ' failure returns False.
                    If Not CMessageUtility.SetFileListStamp(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log(FUNC_NAME, False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスパーマネント情報の取得（FAX情報取得）
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            ' The Fax, NetworkFax and IFax fetches all share this log tag, so their log() lines
            ' can be told apart only by the XmlLog tags.
            Const FUNC_NAME As String = "GetFaxSetting"
            Const FUNC_REQ As String = "AppReqGetDevicePermanentSetting"
            Const ITEM_FAX As String = "Fax"
            ' ITEM_FAX is the same text as a literal "Fax" would be; the constant only names the
            ' requested item.
            Dim req As String = "<AppReqGetDevicePermanentSetting>" +
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                    "<RequestItem>" + ITEM_FAX + "</RequestItem>" +
                    "</AppReqGetDevicePermanentSetting>"

            Dim minTimeOut As Integer = 0
            Dim timeOut As Integer = 0
            Dim ret As String
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", req)
                ret = m_Req.Request(FUNC_REQ, minTimeOut, timeOut, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", ret)

                m_Response = ret
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    log(FUNC_NAME, True)

                    If Not CMessageUtility.SetFax(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' As in the Scan fetch, LastError is set to GET_OPTION after the fault is
                    ' logged, so this is the value left on this return.
                    log(FUNC_NAME, False)
                    'FAXボックスが存在していない場合エラーにしない
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスパーマネント情報の取得（HeaderFooterInf情報取得）
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            Const FUNC_NAME As String = "GetHeaderFooterInf"

            Const FUNC_REQ As String = "AppReqGetDevicePermanentSetting"
            Dim req As String = "<AppReqGetDevicePermanentSetting>" +
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                    "<RequestItem>HeaderFooter</RequestItem>" +
                    "</AppReqGetDevicePermanentSetting>"

            Dim minTimeOut As Integer = 0
            Dim timeOut As Integer = 0
            Dim ret As String
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", req)
                ret = m_Req.Request(FUNC_REQ, minTimeOut, timeOut, req)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    log(FUNC_NAME, True)

                    If Not CMessageUtility.SetHeaderFooterInf(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) Then
                        Return False
                    Else
                        ' This runs only after SetHeaderFooterInf succeeds, and it passes the
                        ' parsed header/footer info together with the address
                        ' ProgramKeyCollection.
                        Call CMessageUtility.CheckHeaderHooterEnable(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)

                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log(FUNC_NAME, False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスパーマネント情報の取得（Networkfax）
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            Const FUNC_NAME As String = "GetFaxSetting"

            Const FUNC_REQ As String = "AppReqGetDevicePermanentSetting"
            Dim req As String = "<AppReqGetDevicePermanentSetting>" +
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                    "<RequestItem>NetworkFax</RequestItem>" +
                    "</AppReqGetDevicePermanentSetting>"

            Dim minTimeOut As Integer = 0
            Dim timeOut As Integer = 0
            Dim ret As String
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", req)
                ret = m_Req.Request(FUNC_REQ, minTimeOut, timeOut, req)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    log(FUNC_NAME, True)

                    ' A parse failure returns False before either support flag below is changed,
                    ' so the flags keep their earlier values.
                    If Not CMessageUtility.SetNetworkFax(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) Then
                        Return False
                    End If
                    ' IsSupportIpAddressFax copies IsFaxTypeIPAddressFax from the parsed setting
                    ' and is reset to False when that value is False.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If
                    ' IsSupportSipAdapter is set the same way from IsFaxTypeSipFax, so both flags
                    ' reflect only the latest successful fetch.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log(FUNC_NAME, False)
                    ' Unlike the other fetches, a Nack returns True, so a caller's sequence goes
                    ' on; the fault is still left in m_Fault.
                    Return True
                End If

                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスパーマネント情報の取得（IFax情報取得）
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_IFax() As Boolean

            ' When isSupportInternetFax is False, no request is sent and True is returned, so
            ' skipping counts as success and m_Response is not changed.
            If Not isSupportInternetFax() Then
                Return True
            End If

            Const FUNC_NAME As String = "GetFaxSetting"

            Const FUNC_REQ As String = "AppReqGetDevicePermanentSetting"
            Dim req As String = "<AppReqGetDevicePermanentSetting>" +
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                    "<RequestItem>Ifax</RequestItem>" +
                    "</AppReqGetDevicePermanentSetting>"

            Dim minTimeOut As Integer = 0
            Dim timeOut As Integer = 0
            Dim ret As String
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", req)
                ret = m_Req.Request(FUNC_REQ, minTimeOut, timeOut, req)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    log(FUNC_NAME, True)

                    If Not CMessageUtility.SetIFax(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log(FUNC_NAME, False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try
        End Function

#End Region

#Region "User"

        ''' <summary>
        ''' Release 4対応
        ''' 指定されたAuthUserInf.AuthModeがユーザー関連であることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            ' Only UserAuthAndTrack gives True; every other simple mode gives False.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> _
                DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' 指定されたAuthUserInf.AuthModeがユーザー関連であることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isSupportUser() As Boolean
            Dim authType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' UserAuth and UserAuthAndTrack give True. A mode not listed in the Select falls out
            ' of it and returns the Boolean default, False.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.None : Return False
                Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount : Return False
                Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly : Return False
                Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth : Return True
                Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack : Return True
            End Select
        End Function

        ''' <summary>
        ''' 指定されたAuthUserInf.AuthModeが公開ユーザー関連であることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isSupportPublicUser() As Boolean
            Dim bRet As Boolean

            Try

                ' This uses the opposite rule to isSupportUser: modes are excluded here rather
                ' than included.
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.None : bRet = False
                    Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount : bRet = False
                    Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly : bRet = False
                    ' Any mode other than the three track-only or none modes counts as public-user
                    ' capable, and that includes values added to the enum later.
                    Case Else : bRet = True
                End Select

            Catch ex As Exception
                ' Any exception while reading the settings chain gives False, not a thrown error.
                bRet = False
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' 指定されたデバイスパーマネント情報がデバイス認証関連であることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isSupportAuthDevice() As Boolean
            ' DeviceAuthMethod is read before the AuthType check, so it must be reachable even
            ' when that check returns False.
            Dim authDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            ' With DeviceAndExtServer authentication, device auth is reported as unsupported
            ' whatever DeviceAuthMethod holds.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If


            Dim authUserType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType

            ' DeviceAuth無効時はログインを行わない
            If authDeviceType Is Nothing OrElse "".Equals(authDeviceType) Then
                ' A method that is Nothing or empty means device auth is disabled, so no device
                ' login applies.
                Return False
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth) Then
                ' Biometric auth and card auth are the only methods that give True.
                Return True
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_CardAuth) Then
                Return True
            End If

            ' Any other method string that is not empty gives False.
            Return False

        End Function

        ''' <summary>
        ''' Returns the stored AuthDataType as it is, without checking whether card or biometric
        ''' auth is enabled.
        ''' </summary>
        Protected Function GetAuthDataType() As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' Returns AuthDataCardType2 as it is, with no check on DeviceAuthMethod.
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        ''' <summary>
        ''' 指定されたデバイスパーマネント情報がデバイス認証関連であることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            ' This is the biometric-only form of isSupportAuthDevice and does not check AuthType.
            Dim authDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' DeviceAuth無効時はログインを行わない
            If authDeviceType Is Nothing OrElse "".Equals(authDeviceType) Then
                ' Nothing or empty gives False; card auth also gives False here.
                Return False
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth) Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' 指定されたデバイスパーマネント情報がデバイス認証関連であることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isSupportAuthDeviceCard() As Boolean
            ' This is the card-only form of isSupportAuthDevice and does not check AuthType.
            Dim authDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' DeviceAuth無効時はログインを行わない
            If authDeviceType Is Nothing OrElse "".Equals(authDeviceType) Then
                Return False
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_CardAuth) Then
                ' Only the card method gives True.
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Returns CardAuthSetting.CardType only while card auth is the method; for every other
        ''' case, Nothing included, it returns an empty string.
        ''' </summary>
        Protected Function getCardType() As String
            Dim authDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If authDeviceType Is Nothing OrElse "".Equals(authDeviceType) Then
                Return ""
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth) Then
                ' With biometric auth the card settings are ignored even if they hold a value.
                Return ""
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_CardAuth) Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If

            Return ""
        End Function

        ''' <summary>
        ''' Follows the same rules as getCardType but returns CardType2.
        ''' </summary>
        Protected Function getCardType2() As String
            Dim authDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If authDeviceType Is Nothing OrElse "".Equals(authDeviceType) Then
                Return ""
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth) Then
                Return ""
            ElseIf authDeviceType.Equals(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.DeviceAuthMethod_CardAuth) Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            End If

            Return ""

        End Function


        ''' <summary>
        ''' 指定されたTrackInf.TrackModeがTrack認証であることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isSupportTrack() As Boolean
            ' trackType must not be Nothing, because Equals is called on it directly.
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' TrackType_None gives False whatever the auth mode is.
            If trackType.Equals(DataObjectV53.Device.UserAuth.Parameter.CTrackMode.TrackType_None) Then
                Return False
            End If

            ' A SimpleAuthenticateMode equal to 5 also gives False, even when a track type is set.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = 5 Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' 指定されたTrackInf.TrackTypeがパスワード認証のみであることをチェックする
        ''' </summary>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        Protected Function isTrackTypePasswordOnly() As Boolean
            ' trackType must not be Nothing; only TrackType_Password gives True.
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If trackType.Equals(DataObjectV53.Device.UserAuth.Parameter.CTrackMode.TrackType_Password) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' ユーザー情報の取得(存在確認用)
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthSetting() As Boolean

            ' When the mode is not user-based, nothing is fetched and True is returned, so the
            ' sequence goes on without a user list.
            If Not isSupportUser() Then
                Return True
            End If

            Const FUNC_NAME As String = "GetUserAuthSetting"

            Const FUNC_REQ As String = "AppReqGetUserAuthSetting"
            Const USERTYPE_USER As String = "User"
            Const TYPE_OFFSETLIST As String = "OffsetList"
            ' startOffset 0 and length 1000 go to m_Req.Request's second and third arguments,
            ' while the page range itself travels inside the XML.
            Dim startOffset As Integer = 0
            Dim loopCount As Integer
            Dim start As Integer
            Dim length As Integer = 1000
            ' Each page asks for 100 users; with at most 10 pages, up to 1000 users are read.
            Dim userCount As Integer = 100
            Dim req As String
            Dim count As Integer
            Dim endFlg As Boolean = False
            ' 30s delay start count due to the current(till Release 3.1) procedure 
            ' would get a false(Authentication is invalid) response in DeviceAndExtServer case.
            Dim delayOffset As Integer = 0

            Try
                ' With DeviceAndExtServer, every page start is moved up by 30000, so paging begins
                ' at offset 30001.
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                    delayOffset = 30000
                End If
                For loopCount = 1 To 10
                    ' The pages start at 1, 101, 201 and so on up to 901; with the
                    ' DeviceAndExtServer shift they start at 30001, 30101 and so on up to 30901.
                    start = (loopCount - 1) * userCount + 1 + delayOffset
                    req = "<AppReqGetUserAuthSetting>" +
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                        "<UserListCondition>" +
                        "<UserType>" + USERTYPE_USER + "</UserType>" +
                        "<ObtainCondition>" +
                        "<Type>" + TYPE_OFFSETLIST + "</Type>" +
                        "<OffsetRange>" +
                        "<Start>" + start.ToString() + "</Start>" +
                        "<Length>" + userCount.ToString() + "</Length>" +
                        "</OffsetRange>" +
                        "</ObtainCondition>" +
                        "<BackUp>true</BackUp>" +
                        "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" +
                        "</UserListCondition>" +
                        "</AppReqGetUserAuthSetting>"

                    Dim ret As String
                    myLogger.XmlLog(FUNC_NAME + "_In", req)
                    ret = m_Req.Request(FUNC_REQ, startOffset, length, req)
                    myLogger.XmlLog(FUNC_NAME + "_Out", ret)

                    m_Response = ret

                    If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                        ' SetUserList parses the page into UserCollection and returns the number
                        ' of users it took from the page.
                        count = CMessageUtility.SetUserList(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log(FUNC_NAME, True)

                        ' A short page ends the loop. For example, 250 users give pages of 100,
                        ' 100 and 50, so the loop stops after three requests.
                        If (endFlg) OrElse (count < userCount) Then Exit For
                    Else
                        m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                        Me.GetOpenApiError()
                        log(FUNC_NAME, False)
                        ' 30s delay start count due to the current(till Release 3.1) procedure 
                        ' would get a false(Authentication is invalid) response in DeviceAndExtServer case.
                        If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                            ' With DeviceAndExtServer a Nack still returns True, so this auth type
                            ' does not stop the sequence; any other type returns False.
                            Return True
                        Else
                            Return False
                        End If
                    End If

                Next

                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ユーザーカウンターの取得
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function GetUserCounter() As Boolean

            ' Uses the same gate as GetUserAuthSetting: if the mode is not user-based, nothing is
            ' fetched and True is returned.
            If Not isSupportUser() Then
                Return True
            End If

            Const FUNC_NAME As String = "GetUserCounter"

            Const FUNC_REQ As String = "AppReqGetAuthCounter"
            Const USERTYPE_USER As String = "User"
            Dim start As Integer
            Dim startOffset As Integer = 0
            Dim length As Integer = 1000
            Dim userCount As Integer = 100
            Dim req As String
            Dim count As Integer
            Dim loopCount As Integer
            Dim endFlg As Boolean = False
            ' 30s delay start count due to the current(till Release 3.1) procedure 
            ' would get a false(Authentication is invalid) response in DeviceAndExtServer case.
            Dim delayOffset As Integer = 0
            ' The table maps each user's AuthNo to its index in UserCollection, so that
            ' SetUserCounter can attach each counter to the right user.
            Dim htHashTable As New Hashtable

            Try
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                    delayOffset = 30000
                End If

                ' The table is built once, before paging, from the users already loaded; an empty
                ' collection gives an empty table.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    ' If two users share an AuthNo, the later index overwrites the earlier one, so
                    ' only the last of them can receive counters.
                    htHashTable(m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo) = i
                Next i

                For loopCount = 1 To 10
                    ' Uses the same 100-user paging and DeviceAndExtServer shift as
                    ' GetUserAuthSetting, so the counter pages line up with the user pages.
                    start = (loopCount - 1) * userCount + 1 + delayOffset
                    req = "<AppReqGetAuthCounter>" +
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" +
                        "<UserCounterListCondition>" +
                        "<UserType>" + USERTYPE_USER + "</UserType>" +
                        "<ObtainCondition>" +
                        "<Type>OffsetList</Type>" +
                        "<OffsetRange>" +
                        "<Start>" + start.ToString() + "</Start>" +
                        "<Length>" + userCount.ToString() + "</Length>" +
                        "</OffsetRange>" +
                        "</ObtainCondition>" +
                        "</UserCounterListCondition>" +
                        "</AppReqGetAuthCounter>"

                    Dim ret As String
                    myLogger.XmlLog(FUNC_NAME + "_In", req)
                    ' As in the user fetch, 0 and 1000 are passed as the second and third
                    ' arguments, and the range is in the XML.
                    ret = m_Req.Request(FUNC_REQ, startOffset, length, req)
                    myLogger.XmlLog(FUNC_NAME + "_Out", ret)

                    m_Response = ret

                    If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                        ' SetUserCounter uses the table to find each user and returns the number
                        ' of counter entries in the page, which decides whether another page is
                        ' requested.
                        count = CMessageUtility.SetUserCounter(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, htHashTable)
                        log(FUNC_NAME, True)

                        ' A page with fewer than 100 entries ends the loop; after 10 full pages
                        ' the loop ends by itself.
                        If (endFlg) OrElse (count < userCount) Then Exit For
                    Else
                        m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                        Me.GetOpenApiError()
                        ' Any Nack stops paging and sets LastError to GETAUTH_USER_COUNTER; unlike
                        ' the user fetch, DeviceAndExtServer gets no exception here.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log(FUNC_NAME, False)
                        Return False
                    End If

                Next

                ' Counters applied from earlier pages are kept when a later page fails, because
                ' each page is applied as soon as it arrives.
                Return True
            Catch ex As Exception
                log(FUNC_NAME, False)
                Return False
            End Try
        End Function


#End Region

    End Class
End Namespace
