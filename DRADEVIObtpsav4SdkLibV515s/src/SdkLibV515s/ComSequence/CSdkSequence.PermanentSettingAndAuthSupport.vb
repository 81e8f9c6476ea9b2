' Sends XML requests to the target device through m_Req.Request and copies ACKed replies into the
' m_targetDevice data tree: permanent fax, internet fax, network fax, header/footer and file-stamp
' settings, user lists and user counters. Each request method logs its XML in and out and stores
' the raw reply in m_Response. On a non-ACK reply it fills m_Fault from that reply and calls
' GetOpenApiError before logging the failure. A group of Protected predicates reads authentication
' and auth-device settings already held in m_targetDevice, and several request methods use them to
' decide whether to contact the device at all. GetUserAuthSetting fills UserCollection, which
' GetUserCounter then indexes by AuthNo to place counters, so the user list has to be read first;
' the two counter setters push one request per entry and stop at the first failure.
Imports System.Collections
Imports system.Text
Imports System.Security
Imports System.Security.Cryptography

Imports DRADEVIO.bt.psa.v4.SdkLibv50
Imports DRADEVIO.bt.psa.v4.SdkLibv50.ComSequence
Imports DRADEVIO.bt.psa.v4.DataObjectv50
Imports DRADEVIO.OpenAPISDK

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports System.Net.Mail

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "プロパティ"
        '操作対象デバイス

        'リクエスト処理
        'レスポンス格納場所
        '認証キー番号
        'ロック番号
        '名前空間情報
        'フォルトオブジェクト
#End Region

#Region "設定読み込み関連"
#Region "デバイス Permanent 設定"
        ''' <summary>
        ''' Asks the device for file-list stamp data over a fixed offset range and parses it into
        ''' PermanentSetting.FileListStamp. It returns True only when the reply is an ACK and
        ''' SetFileListStamp succeeds; a fault, a parse failure or any exception gives False.
        ''' </summary>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean

            '====<責務>===================================================================================
            'FileListStamp の情報を取得する
            '
            '====<パラメータ>=============================================================================
            '
            '====<リターン>===============================================================================
            '正常 ture
            '失敗 false
            '
            '====<備考>===================================================================================
            '
            '=============================================================================================
            Dim strRequest As String
            Dim strResponse As String
            Dim intResult As Integer
            Dim intOffsetStart As Integer
            Dim intOffsetLength As Integer

            ' The range starts at offset 1 and covers 8 entries; the two values are substituted
            ' into the Start and Length elements as {1} and {2} below.
            intOffsetStart = 1
            intOffsetLength = 8

            ' m_AuthKey is read at call time and placed in OperatorInfo/AuthKey, so the device
            ' checks whatever key the instance holds at this moment.
            strRequest = _
            String.Format("<AppReqGetFileInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                            "<RequestItem>Stamp</RequestItem>" + _
                                            "<ObtainCondition>" + _
                                              "<Type>OffsetList</Type>" + _
                                              "<OffsetRange>" + _
                                                "<Start>{1}</Start>" + _
                                                "<Length>{2}</Length>" + _
                                                "</OffsetRange>" + _
                                            "</ObtainCondition>" + _
                                            "</AppReqGetFileInfo>", m_AuthKey, intOffsetStart, intOffsetLength)
            ' intResult and exState are reset to 0 and handed to Request together with the
            ' operation name; this method does not examine them afterwards.
            intResult = 0
            Dim exState As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", strRequest)
                ' The operation name passed here matches the root element of the XML. An exception
                ' from the transport or from the parsing below lands in the Catch, which returns
                ' False without updating m_Fault, so m_Fault may still hold a fault from an
                ' earlier call.
                strResponse = m_Req.Request("AppReqGetFileInfo", intResult, exState, strRequest)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", strResponse)
                ' m_Response is overwritten whenever Request returns, on ACK and fault alike, so
                ' callers can inspect the last raw reply after this method has finished.
                m_Response = strResponse

                'ACKデータ確認
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("GetFileInfStamp", True)

                    ' A parse failure returns False without setting m_Fault or logging a failure,
                    ' so the success entry logged just above stands even though the method fails.
                    If Not CMessageUtility.SetFileListStamp(strResponse, _
                                                     m_MessageNamespace, _
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) Then

                        Return False
                    End If
                Else
                    '失敗
                    'フォルトデータ取得
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFileInfStamp", False)
                    Return False
                End If

            Catch ex As Exception
                log("GetFileInfStamp", False)
                Return False
            End Try
            ' Reached only after an ACK reply that parsed successfully.
            Return True
        End Function

        ''' <summary>
        ''' Reads the Fax permanent setting into PermanentSetting.Fax. Unlike the file-stamp,
        ''' header/footer, network fax and internet fax readers, a fault reply here also sets
        ''' LastError to GET_OPTION; a parse failure or an exception leaves LastError as it was.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Fax() As Boolean

            '====<責務>===================================================================================
            'FaxMode と FaxPause 及び ファックスの状態情報を取得する
            '
            '====<パラメータ>=============================================================================
            '
            '====<リターン>===============================================================================
            '正常 ture
            '失敗 false
            '
            '====<備考>===================================================================================
            '
            '=============================================================================================
            Dim strRequest As String
            Dim strResponse As String
            Dim intResult As Integer
            strRequest = _
            String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                          "<RequestItem>Fax</RequestItem>" + _
                          "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            intResult = 0
            Dim exState As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", strRequest)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intResult, exState, strRequest)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", strResponse)
                m_Response = strResponse

                'ACKデータ確認
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetFax(strResponse, _
                                                     m_MessageNamespace, _
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) Then
                        Return False
                    End If

                Else
                    '失敗
                    'フォルトデータ取得
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' LastError is assigned after GetOpenApiError, so GET_OPTION is the value left
                    ' in LastError even if GetOpenApiError sets one of its own.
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
        ''' Reads the HeaderFooter permanent setting into PermanentSetting.HeaderFooterInf and then
        ''' applies the result to Address.ProgramKeyCollection through CheckHeaderHooterEnable.
        ''' </summary>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean

            '====<責務>===================================================================================
            'HeaderFooterの情報を取得する
            '
            '====<パラメータ>=============================================================================
            '
            '====<リターン>===============================================================================
            '正常 ture
            '失敗 false
            '
            '====<備考>===================================================================================
            '
            '=============================================================================================
            Dim strRequest As String
            Dim strResponse As String
            Dim intResult As Integer
            strRequest = _
            String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                          "<RequestItem>HeaderFooter</RequestItem>" + _
                          "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            intResult = 0
            Dim exState As Integer = 0
            'ヘッダーフッター取得
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", strRequest)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intResult, exState, strRequest)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", strResponse)
                m_Response = strResponse

                'ACKデータ確認
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("GetHeaderFooterInf", True)
                    If Not CMessageUtility.SetHeaderFooterInf(strResponse, _
                                                    m_MessageNamespace, _
                                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) Then
                        Return False
                    Else
                        'HeaderFooterの設定結果をProgramKeyの設定に反映する
                        Call CMessageUtility.CheckHeaderHooterEnable(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, _
                                                                     m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
                    End If
                Else
                    '失敗
                    'フォルトデータ取得
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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

        ''' <summary>
        ''' Reads the NetworkFax permanent setting into NetworkFaxPermanentInf and mirrors its
        ''' fax-type flags into DeviceDetailInfo.SupportFunction.
        ''' </summary>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean

            '====<責務>===================================================================================
            'ネットワークファックス送信に関する情報を取得する
            '
            '====<パラメータ>=============================================================================
            '
            '====<リターン>===============================================================================
            '正常 ture
            '失敗 false
            '
            '====<備考>===================================================================================
            '
            '=============================================================================================
            Dim strRequest As String
            Dim strResponse As String

            Dim intResult As Integer
            strRequest = _
            String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                          "<RequestItem>NetworkFax</RequestItem>" + _
                          "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            intResult = 0
            Dim exState As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", strRequest)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intResult, exState, strRequest)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", strResponse)
                m_Response = strResponse

                'ACKデータ確認
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetNetworkFax(strResponse, _
                                                     m_MessageNamespace, _
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) Then
                        Return False
                    End If

                    ' Both support flags are overwritten on every successful read, with either
                    ' True or False, so a later read that reports no IP-address fax clears a flag
                    ' that was set earlier.
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax = True) Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If

                    ' The SIP adapter flag follows IsFaxTypeSipFax in the same way; none of these
                    ' flag writes happen unless SetNetworkFax has succeeded.
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True) Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If

                Else
                    '失敗
                    'フォルトデータ取得
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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


        ''' <summary>
        ''' Reads the Ifax permanent setting into PermanentSetting.Ifax, but only when
        ''' isSupportInternetFax reports support.
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean

            '====<責務>===================================================================================
            'ファックスの状態情報を取得する
            '
            '====<パラメータ>=============================================================================
            '
            '====<リターン>===============================================================================
            '正常 ture
            '失敗 false
            '
            '====<備考>===================================================================================
            '
            '=============================================================================================
            If Not isSupportInternetFax() Then
                ' An unsupported internet fax counts as success: True is returned without sending
                ' a request, and m_Response, m_Fault and the Ifax data are left as they were.
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String

            Dim intResult As Integer
            strRequest = _
            String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                          "<RequestItem>Ifax</RequestItem>" + _
                          "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            intResult = 0
            Dim exState As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", strRequest)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intResult, exState, strRequest)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", strResponse)
                m_Response = strResponse

                'ACKデータ確認
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' The log tag GetFaxSetting is shared by the Fax, NetworkFax and Ifax readers,
                    ' so the log entry alone does not show which of them ran; the XmlLog tags do.
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetIFax(strResponse, _
                                                     m_MessageNamespace, _
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) Then
                        Return False
                    End If

                Else
                    '失敗
                    'フォルトデータ取得
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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


#End Region

#Region "認証管理・アカウントトラック関連"

        '====<責務>===================================================================================
        ' ユーザー認証・アカウントトラックをサポートしているかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'サポートしていれば true
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isSupportUserAuthAndTrack() As Boolean
            'Simple しか持っていないのは、IOT以外なので、現在は、IOTだけに対応する
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                ' True only when SimpleAuthenticateMode equals UserAuthAndTrack; UserAuth alone,
                ' TrackAccount and every other mode reach this False.
                Return False
            End If
            Return True
        End Function

        '====<責務>===================================================================================
        ' ユーザー認証をサポートしているかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'サポートしていれば true
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isSupportUser() As Boolean
            Dim strAuthType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' Either UserAuthAndTrack or UserAuth counts as user support. GetUserAuthSetting,
            ' GetUserCounter and SetUserCounter use this as their gate and return True without
            ' contacting the device when it is False.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '====<責務>===================================================================================
        ' 公開ユーザー認証をサポートしているかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'サポートしていれば true
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isSupportPublicUser() As Boolean
            ' Any mode other than ErrorMode, TrackAccount and None returns True, so UserAuth and
            ' UserAuthAndTrack both count. An exception while walking the nested settings, such as
            ' a NullReferenceException from an unset object along the chain, yields False.
            Try
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                        Return False
                    Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                        Return False
                    Case Else
                        Return True
                End Select
            Catch ex As Exception
                Return False
            End Try
        End Function

#Region "認証デバイス関連"

        '====<責務>===================================================================================
        ' 認証デバイスをサポートしているかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'サポートしていれば true
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isSupportAuthDevice() As Boolean

            Dim AuthMethodType As String

            AuthMethodType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            ' Only the exact, case-sensitive strings BiometricAuth and CardAuth count as an auth
            ' device; Nothing, the empty string and any other value, such as cardauth, return
            ' False.
            If AuthMethodType Is Nothing Then
                Return False
            ElseIf "".Equals(AuthMethodType) Then
                Return False
            ElseIf AuthMethodType.Equals("BiometricAuth") Then
                Return True
            ElseIf AuthMethodType.Equals("CardAuth") Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' データ形式(HU)
        ''' </summary>
        Protected Function GetAuthDataType() As DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' Returns the stored value without checking DeviceAuthMethod, unlike getCardType,
            ' which returns a card type only when the method is CardAuth.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' データ形式(EC)
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' Likewise returns AuthDataCardType2 without consulting DeviceAuthMethod.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        '====<責務>===================================================================================
        ' 認証デバイス(指静脈認証)をサポートしているかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'サポートしていれば true
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isSupportAuthDeviceBiometric() As Boolean

            Dim AuthMethodType As String

            AuthMethodType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            ' Narrower than isSupportAuthDevice: only BiometricAuth returns True, so a device set
            ' to CardAuth gives False here.
            If AuthMethodType Is Nothing Then
                Return False
            ElseIf "".Equals(AuthMethodType) Then
                Return False
            ElseIf AuthMethodType.Equals("BiometricAuth") Then
                Return True
            End If

            Return False
        End Function

        '====<責務>===================================================================================
        ' 認証デバイス(カード認証)をサポートしているかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'サポートしていれば true
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isSupportAuthDeviceCard() As Boolean

            Dim AuthMethodType As String

            AuthMethodType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            ' Only CardAuth returns True; BiometricAuth, Nothing and the empty string all give
            ' False.
            If AuthMethodType Is Nothing Then
                Return False
            ElseIf "".Equals(AuthMethodType) Then
                Return False
            ElseIf AuthMethodType.Equals("CardAuth") Then
                Return True
            End If

            Return False
        End Function

        '--<CardInformationDetailSetting Card Approval="なし 或いは 要">               --> 要(1):MWS出荷(要)
        '--</CardInformationDetailSetting>                                              --- なし(2):オプション装着（なし）
        Protected Function getCardType() As String
            Dim AuthMethodType As String
            AuthMethodType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            ' Callers receive the empty string for Nothing, empty, BiometricAuth or any
            ' unrecognised method; only CardAuth returns CardAuthSetting.CardType, which is passed
            ' back exactly as stored.
            If AuthMethodType Is Nothing Then
                Return ""
            ElseIf "".Equals(AuthMethodType) Then
                Return ""
            ElseIf AuthMethodType.Equals("BiometricAuth") Then
                Return ""
            ElseIf AuthMethodType.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If

            Return ""
        End Function
        ' getCardType と同じ
        Protected Function getCardType2() As String
            Dim AuthMethodType As String
            AuthMethodType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If AuthMethodType Is Nothing Then
                Return ""
            ElseIf "".Equals(AuthMethodType) Then
                Return ""
            ElseIf AuthMethodType.Equals("BiometricAuth") Then
                Return ""
            ElseIf AuthMethodType.Equals("CardAuth") Then
                ' The checks are the same as in getCardType, but this CardAuth branch returns
                ' CardType2 instead of CardType.
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            End If

            Return ""
        End Function


#End Region

        '====<責務>===================================================================================
        ' アカウントトラックをサポートしているかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'サポートしていれば true
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isSupportTrack() As Boolean
            'トラックモードが none であればサポートしていない
            Dim tmpTrackType As String
            tmpTrackType = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' TrackType is compared with the exact string None. A SimpleAuthenticateMode of
            ' TrackAccount also returns False even when TrackType names a real mode, so True needs
            ' both a TrackType other than None and a mode other than TrackAccount.
            If tmpTrackType.Equals("None") Then
                Return False
            End If

            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return False
            End If
            Return True
        End Function

        '====<責務>===================================================================================
        ' アカウントトラック ModeがPasswordのみかを返す
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        'Passwordのみなら true false
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Protected Function isTrackTypePasswordOnly() As Boolean
            'トラックモードが password のみならpasswordのみ
            Dim tmpTrackType As String
            tmpTrackType = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' Exact, case-sensitive match on Password; any other TrackType, including None,
            ' returns False.
            If tmpTrackType.Equals("Password") Then
                Return True
            End If
            Return False
        End Function

        '====<責務>===================================================================================
        '認証設定を取得する
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        '正常 true
        '異常 false
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Public Function GetUserAuthSetting() As Boolean
            'Userの設定をサポートしていなかった場合は処理を行わない(Trueは返す)
            If Not isSupportUser() Then
                ' Skipping is reported as success, so a caller running several steps carries on,
                ' and UserCollection is left untouched.
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim startLine As Integer
            Dim readLine As Integer
            Dim entryNum As Integer
            Dim getAuthStep As Integer
            ' startLine and readLine stay at 0 and 1000 and are passed to Request on every page;
            ' the paging itself is carried by the OffsetRange elements in the XML.
            startLine = 0
            readLine = 1000
            ' getAuthStep is the page size, so each request asks for 100 users.
            getAuthStep = 100

            Try
                '処理番号=1 並行実行数=1イシューにて連続取得を行う
                For intIndex As Integer = 1 To 1 * 10

                    strRequest = _
                        String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                        "<UserListCondition>" + _
                                        "<UserType>User</UserType>" + _
                                        "<ObtainCondition>" + _
                                        "<Type>OffsetList</Type>" + _
                                        "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" + _
                                        "</ObtainCondition>" + _
                                        "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" + _
                                        "</UserListCondition>" + _
                                        "</AppReqGetUserAuthSetting>", m_AuthKey, ((intIndex - 1) * getAuthStep) + 1, getAuthStep)
                    myLogger.XmlLog("GetUserAuthSetting_In", strRequest)
                    'getUserAuthSettingを実行する
                    strResponse = m_Req.Request("AppReqGetUserAuthSetting", startLine, readLine, strRequest)
                    myLogger.XmlLog("GetUserAuthSetting_Out", strResponse)
                    m_Response = strResponse

                    'ACKデータ確認
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        ' SetUserList writes this page's entries into UserCollection and returns
                        ' the count used for the stop test below; this method does not clear the
                        ' collection before the first page.
                        entryNum = CMessageUtility.SetUserList(strResponse, _
                                                                   m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)
                        'エントリーが取得件数未満だったら処理を終了する
                        If entryNum < getAuthStep Then
                            Exit For
                        End If
                    Else
                        '失敗
                        'フォルトデータ取得
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()

                        ' A fault on any page returns False, but entries stored from earlier pages
                        ' remain in UserCollection.
                        log("GetUserAuthSetting", False)
                        Return False
                    End If
                Next
            Catch ex As Exception
                log("GetUserAuthSetting", False)
                Return False
            End Try

            Return True
        End Function

        '====<責務>===================================================================================
        'ユーザー カウンタを取得する
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        '正常 true
        '異常 false
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Public Function GetUserCounter() As Boolean
            'Userの設定をサポートしていなかった場合は処理を行わない(Trueは返す)
            If Not isSupportUser() Then
                ' Uses the same gate as GetUserAuthSetting: with no user support it returns True
                ' and reads no counters.
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim startLine As Integer
            Dim readLine As Integer
            Dim getAuthStep As Integer
            Dim intEntryNum As Integer
            ' Maps each AuthNo to that user's position in UserCollection so that SetUserCounter
            ' can place counter entries on users. The map is built from the current collection, so
            ' if GetUserAuthSetting has not filled it first, the map is empty.
            Dim objAuthNoToMfpIndex As New Hashtable
            startLine = 0
            readLine = 1000
            getAuthStep = 100

            Try
                'カウンタ情報を取得する前に、すでに取得済みのUserに紐づくAuthNo から MFPコレクションのindexを逆引きするためのハッシュテーブルを生成しておく
                For intLpCnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    ' If two users share an AuthNo, the later index overwrites the earlier one in
                    ' the Hashtable. An AuthNo of Nothing raises ArgumentNullException, which the
                    ' Catch turns into False before any request is sent.
                    objAuthNoToMfpIndex(m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(intLpCnt).AuthUserSetting.AuthNo) = intLpCnt
                Next

                '処理番号=1 並行実行数=1イシューにて連続取得を行う
                For intIndex As Integer = 1 To 1 * 10
                    strRequest = _
                        String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                        "<UserCounterListCondition>" + _
                                        "<UserType>User</UserType>" + _
                                        "<ObtainCondition>" + _
                                        "<Type>OffsetList</Type>" + _
                                        "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" + _
                                        "</ObtainCondition>" + _
                                        "</UserCounterListCondition>" + _
                                        "</AppReqGetAuthCounter>", m_AuthKey, ((intIndex - 1) * getAuthStep) + 1, getAuthStep)
                    myLogger.XmlLog("GetUserCounter_In", strRequest)
                    'AppReqGetAuthCounterを実行する
                    strResponse = m_Req.Request("AppReqGetAuthCounter", startLine, readLine, strRequest)
                    myLogger.XmlLog("GetUserCounter_Out", strResponse)
                    m_Response = strResponse

                    'ACKデータ確認
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        intEntryNum = CMessageUtility.SetUserCounter(strResponse, _
                                                                     m_MessageNamespace, _
                                                                     m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
                                                                     objAuthNoToMfpIndex)
                        log("GetUserCounter", True)

                        'エントリーが取得件数未満だったら処理を終了する
                        If intEntryNum < getAuthStep Then
                            Exit For
                        End If
                    Else
                        '失敗
                        'フォルトデータ取得
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        ' Only a fault reply sets LastError to GETAUTH_USER_COUNTER; an exception
                        ' returns False and leaves LastError unchanged.
                        LastError = CSdkSequence.ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetUserCounter", False)
                        Return False
                    End If
                Next
            Catch ex As Exception
                log("GetUserCounter", False)
                Return False
            End Try

            Return True
        End Function

        '====<責務>===================================================================================
        'ユーザー カウンタ情報を登録する
        '
        '====<パラメータ>=============================================================================
        '
        '====<リターン>===============================================================================
        '正常 true
        '異常 false
        '
        '====<備考>===================================================================================
        '
        '=============================================================================================
        Public Function SetUserCounter(ByVal _UserInfoCollection As DataObjectV515s.Device.UserAuth.CUserInfoCollection) As Boolean
            'Userの設定をサポートしていなかった場合は処理を行わない(Trueは返す)
            If Not isSupportUser() Then
                ' Returns True without sending anything when user auth is not supported. An empty
                ' collection also returns True, because the loop body never runs.
                Return True
            End If

            Dim result As Integer
            Dim exState As Integer
            Dim startLine As Integer = 0
            Dim readLine As Integer = 1000

            Dim strCounter As String
            Dim strRequest As String
            Dim strResponse As String

            Try
                ' Sends one AppReqSetAuthCounter request per user, in collection order. The first
                ' fault returns False, and requests already sent for earlier users are not undone
                ' here.
                For intLoop As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim uInfo As DataObjectV515s.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(intLoop)

                    'ユーザー基本設定とユーザーカウンタ設定の結合時のID/NAMEチェック
                    strCounter = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(intLoop))

                    ' Each request carries the backup elements and m_LockKey as {1}. m_LockKey is
                    ' read at send time, so whatever lock key the instance holds at that moment is
                    ' what goes to the device.
                    strRequest = _
                        String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                            "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" + _
                                            "<LockKey>{1}</LockKey>" + _
                                            "{2}" + _
                                            "</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, strCounter)
                    'SetAuthCounterを実行する
                    '2014.10版 　<AuthCounterDetailSetting> の <BackUp>の処理番号確認（メッセージリストの更新 No.1)
                    myLogger.XmlLog("SetUserCounter_In", strRequest)
                    strResponse = m_Req.Request("AppReqSetAuthCounter", startLine, readLine, strRequest)
                    myLogger.XmlLog("SetUserCounter_Out", strResponse)
                    m_Response = strResponse
                    '２０１４．１０版　追加
                    'backup処理していないが SetAuthCounterを呼び出した場合エラーが発生してしまう為

                    'ACKデータ確認
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        ' The success and failure logs carry the user name, so a failing entry can
                        ' be identified in the log.
                        log("SetUserCounter", True, uInfo.AuthUserSetting.UserName)
                    Else
                        '失敗
                        'フォルトデータ取得
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetUserCounter", False, uInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                    uInfo = Nothing
                Next
            Catch ex As Exception
                ' An exception is logged with the text Exception in place of a user name, because
                ' uInfo is declared inside the loop and is not in scope in the Catch.
                log("SetUserCounter", False, "Exception")
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Writes track counters one entry at a time, as SetUserCounter does, but is gated by
        ''' isSupportTrack instead of isSupportUser. It returns False at the first faulted or thrown
        ''' request.
        ''' </summary>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As DataObjectV515s.Device.UserAuth.CTrackInfoCollection) As Boolean
            'Trackの設定をサポートしていなかった場合は処理を行わない(Trueは返す)
            If Not isSupportTrack() Then
                Return True
            End If

            Dim result As Integer
            Dim exState As Integer
            Dim startLine As Integer = 0
            Dim readLine As Integer = 1000

            Dim strCounter As String
            Dim strRequest As String
            Dim strResponse As String

            Try
                ' An empty collection sends nothing and returns True. Entries go out in collection
                ' order, and a fault stops the loop with the earlier entries already sent.
                For intLoop As Integer = 0 To _TrackInfoCollection.Count - 1
                    Dim uInfo As DataObjectV515s.Device.UserAuth.CTrackInfo = _TrackInfoCollection.Item(intLoop)

                    'ユーザー基本設定とユーザーカウンタ設定の結合時のID/NAMEチェック
                    strCounter = CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(intLoop))

                    strRequest = _
                        String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                            "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" + _
                                            "<LockKey>{1}</LockKey>" + _
                                            "{2}" + _
                                            "</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, strCounter)
                    'SetTrackCounterを実行する
                    myLogger.XmlLog("SetTrackCounter_In", strRequest)
                    strResponse = m_Req.Request("AppReqSetTrackCounter", startLine, readLine, strRequest)
                    myLogger.XmlLog("SetTrackCounter_Out", strResponse)
                    m_Response = strResponse

                    'ACKデータ確認
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        ' The logs carry TrackSetting.TrackName to identify which entry succeeded
                        ' or failed.
                        log("SetTrackCounter", True, uInfo.TrackSetting.TrackName)
                    Else
                        '失敗
                        'フォルトデータ取得
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetTrackCounter", False, uInfo.TrackSetting.TrackName)
                        Return False
                    End If
                    uInfo = Nothing
                Next
            Catch ex As Exception
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try

            Return True
        End Function

#End Region
    End Class
End Namespace
