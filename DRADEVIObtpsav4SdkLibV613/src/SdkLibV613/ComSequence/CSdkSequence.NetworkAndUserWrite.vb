' These methods push settings held on m_targetDevice to the device through the OpenAPI request
' object m_Req, and report success as a Boolean instead of throwing. The network methods and the
' per-user methods follow one path: a CMessageUtility builder turns the in-memory setting into an
' XML fragment, String.Format wraps it with m_AuthKey and m_LockKey, m_Req.Request sends it, and
' the raw reply goes into m_Response. IsAck on the reply decides the result. On a rejected reply,
' GetFault fills m_Fault and GetOpenApiError is called, so callers read error details from that
' shared state. m_AuthKey, m_LockKey and m_MessageNamespace must be set before any write method
' runs. WriteUserByPackage instead sends one package file and asks the device to report back to
' m_MyAddress and m_CurrentCallbackPort, recording the request in m_HashTableFileID under a new
' m_FileID.
Imports System
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV613.DeviceState
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Schema
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ServiceCode
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ServiceCode.[Function]
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AppAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.StackConfig
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.TraceUtility
Imports DRADEVIO.bt.psa.v4.Resources
Imports DRADEVIO.bt.psa.v4.DeviceAccess

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Protected member fields."

    'Current callback port number

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    '現在処理対象のデバイス
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    ' OpenAPI向けリクエスト送信インスタンス
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    ' OpenAPI向けレスポンスメッセージ
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    ' OpenAPI向けオペレータの管理者権限秘匿ログインID
    ' OpenAPI向けオペレータの管理者権限秘匿ログインID

    ' OpenAPI向け排他制御用秘匿ロックキー

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    'OpenAPI向けバージョン情報
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    '名前空間
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    'Faultメッセージ
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    'ロガー
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    'ファイルID

    'アドレス

    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 Start
    '製品名
    ' 追加 20171113：N-2B-PS-006 リデューサライブラリ内の変数アクセス修飾子をPublicからProtectedに変更 End

    'ファイルIDと対象データのルール

#End Region


    ''' <summary>
    ''' Sends only the SNMP part of the device's NetworkSetting. The security level flag from
    ''' PermanentSetting is also passed to the builder, so the fragment it produces can change with
    ''' that flag. Returns True only when the device acknowledges the request.
    ''' </summary>
    Public Function WriteNetworkSnmpSetting() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try


            '送信メッセージ作成
            Dim MessageSnmp As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh)
            ' The builder output is wrapped in an explicit Snmp element here. The TcpSocket,
            ' WebService and WebDav requests insert their fragment directly after LockKey instead.
            ' The keys and the fragment are inserted as raw text without escaping, so they must
            ' already be valid XML content.
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, MessageSnmp)
            myLogger.XmlLog("WriteNetworkSnmpSetting_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDeviceInfoDetail", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkSnmpSetting_Out", response)
            ' The reply is kept even when it is not an acknowledgement, so a caller can inspect
            ' what the device returned after a False result.
            m_Response = response

            ' An acknowledgement is judged against m_MessageNamespace. A reply in another
            ' namespace therefore counts as a failure and goes down the fault path.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkSnmpSetting", True)
                Return True
            Else
                ' Fault parsing sits in its own Try so that an unparsable fault reply still ends
                ' in the log call and a False return. If GetFault throws, m_Fault is not assigned
                ' and keeps whatever the previous call left there.
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkSnmpSetting", False)
                Return False
            End If
        Catch ex As Exception
            ' Any exception from the builder, the send or the XML logging ends here as a plain
            ' False. m_Fault is not updated on this path.
            log("WriteNetworkSnmpSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the general TCP/IP settings. The method follows the same send, acknowledge and fault
    ''' sequence as WriteNetworkSnmpSetting.
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try
            ' Besides the DeviceData network setting, the builder receives the result of Copy on
            ' DeviceDataB02's NetworkSetting. The IPSec variant below passes that NetworkSetting
            ' object itself instead.
            Dim MessageTcpGeneral As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy)
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, MessageTcpGeneral)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDeviceInfoDetail", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", response)
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkTcpipGeneral", True)
                Return True
            Else
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End If
        Catch ex As Exception
            log("WriteNetworkTcpipGeneral", False)
            Return False
        End Try
    End Function

    ''' <summary>
    '''  本体にIPSecポリシーの設定を適用します。
    '''  （DeviceAdminSetting Networkの一部として保持している設定）
    ''' </summary>
    ''' <returns></returns>
    Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try
            ' The request uses the same TcpipGeneral request item and element as
            ' WriteNetworkTcpipGeneral, but its content comes from the IPSec policy builder. Its
            ' log tags and result name are also identical, so log entries from the two methods
            ' look alike.
            Dim MessageTcpGeneral As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, MessageTcpGeneral)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDeviceInfoDetail", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", response)
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkTcpipGeneral", True)
                Return True
            Else
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End If
        Catch ex As Exception
            log("WriteNetworkTcpipGeneral", False)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Writes the TCP socket settings, using the same request, acknowledge and fault sequence as
    ''' the other network writes.
    ''' </summary>
    Public Function WriteNetworkTcpSocket() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try

            '送信メッセージ作成
            Dim MessageTcpSocket As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' There is no wrapping element here. The builder's fragment is placed directly between
            ' LockKey and the closing tag, so it must supply its own element.
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, MessageTcpSocket)
            myLogger.XmlLog("WriteNetworkTcpSocket_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDeviceInfoDetail", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkTcpSocket_Out", response)
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkTcpSocket", True)
                Return True
            Else
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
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
    ''' Writes the web service settings. As with TcpSocket, the fragment is placed directly in the
    ''' request without a wrapping element.
    ''' </summary>
    Public Function WriteNetworkWebService() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try

            '送信メッセージ作成
            Dim MessageWebService As String = CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, MessageWebService)
            myLogger.XmlLog("WriteNetworkWebService_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDeviceInfoDetail", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkWebService_Out", response)
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkWebService", True)
                Return True
            Else
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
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
    ''' Unlike the other network writes, this one sends an AppReqSetDevicePermanentSetting request.
    ''' The single sign-on data is still read from NetworkSetting.
    ''' </summary>
    Public Function WriteNetworkSingleSignOnService() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try

            '送信メッセージ作成
            Dim MessageSsoService As String = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            request = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, MessageSsoService)
            myLogger.XmlLog("WriteNetworkSingleSignOnService_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDevicePermanentSetting", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", response)
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkSingleSignOnService", True)
                Return True
            Else
                ' There is no inner Try here. An exception from GetFault or GetOpenApiError jumps
                ' to the outer Catch, which still logs a failure and returns False.
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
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
    ''' Writes the Windows network settings. The PKI mode flag from the security settings is passed
    ''' along, so the builder can vary the fragment by that mode.
    ''' </summary>
    Public Function WriteNetworkWindowsNetwork() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try
            Dim WindowsNetwrkSettingInfo As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, WindowsNetwrkSettingInfo)
            myLogger.XmlLog("WriteNetworkWindowsNetwork_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDeviceInfoDetail", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", response)
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkWindowsNetwork", True)
                Return True
            Else
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
        Catch ex As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
    End Function

    ' 追加 20170510：N-2B-PS-003 Network Web Dav設定 Start
    Public Function WriteNetworkWebDav() As Boolean
        Dim RequestItem As Integer = 0
        Dim Mode As Integer = 0
        Dim request As String
        Dim response As String

        Try
            ' The WebDav fragment is inserted without a wrapping element, in the same way as
            ' TcpSocket and WebService.
            Dim WebDavSettingInfo As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, WebDavSettingInfo)
            myLogger.XmlLog("WriteNetworkWebDav_In", request)

            'リクエスト送信
            response = m_Req.Request("AppReqSetDeviceInfoDetail", RequestItem, Mode, request)
            myLogger.XmlLog("WriteNetworkWebDav_Out", response)
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteNetworkWindowsNetwork", True)
                Return True
            Else
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
        Catch ex As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
    End Function
    ' 追加 20170510：N-2B-PS-003 Network Web Dav設定 End

    ''' <summary>
    ''' ユーザー設定の書き込み。（追加モード）
    ''' </summary>
    ''' <param name="_UserInfoCollection">追加するユーザー情報リスト</param>
    ''' <param name="_AuthMode">認証モード</param>
    ''' <returns>書き込み結果</returns>
    ''' <remarks>
    ''' ・ユーザ設定の追加は上書きを行わない。
    ''' ・SetUserAuthSettingを一人ユーザ数制限（１００件・５００件）で発行し、
    '''   情報を追加して行く。
    ''' </remarks>
    Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

        ' 非対応機種なら終了
        If isSupportUser() = False Then
            ' A model without user support returns True, so a caller cannot tell a skipped write
            ' from a successful one.
            Return True
        End If

        ' 追加対象が無いなら無視
        If _UserInfoCollection Is Nothing = True OrElse _UserInfoCollection.Count = 0 Then
            ' A null or empty collection is treated as nothing to do and reported as success.
            Return True
        End If

        Const RequestItem As Integer = 0
        Const Mode As Integer = 0
        ' RequestCount is passed in the third argument slot of m_Req.Request, the slot the network
        ' writes fill with Mode.
        Const RequestCount As Integer = 1000

        ' bResult is never changed. It only supplies the value true for the Auto element of each
        ' request.
        Dim bResult As Boolean = True
        Dim bOverWrite As Boolean = False
        Dim regCnt As Integer = 0

        Try
            Dim request As String = Nothing
            Dim response As String = Nothing

            ' Users are sent one request each, in collection order. Only entries whose EditFlag is
            ' Appended are sent; every other entry is skipped.
            For ix As Integer = 0 To _UserInfoCollection.Count - 1
                Dim userInfo As CUserInfo = _UserInfoCollection.Item(ix)

                'このユーザーが追加対象なら
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

                    ' AuthNo is reset to "0" on the caller's own CUserInfo before the message is
                    ' built. This object is later changed again on success, so the method edits
                    ' the caller's data in place.
                    userInfo.AuthUserSetting.AuthNo = "0"

                    ' IsDeletePassword maps the authentication mode to a flag for the builder. For
                    ' example, an AuthType of "Server" gives True and "Device" gives False.
                    Dim authusersetting As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
                    ' Auto is sent as "true" and OverWrite as "false", because Boolean.ToString
                    ' gives "True"/"False" and ToLower turns them into lowercase XML values. An
                    ' existing user is therefore not overwritten.
                    request = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, bResult.ToString.ToLower(), bOverWrite.ToString.ToLower(), m_LockKey, authusersetting)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_In", request)

                    response = m_Req.Request("AppReqSetUserAuthSetting", RequestItem, RequestCount, request)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        'アプリケーション固有ID  
                        userInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(response, m_MessageNamespace)
                        ' 登録カウントを記録します。
                        regCnt += 1
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        Try
                            'エラー詳細設定 
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                            ' Unlike the network writes, a failure to parse the fault is written
                            ' to the log as a FAULT entry before continuing.
                            myLogger.WriteLine(LogMessageType.FAULT, ex.ToString)
                        End Try
                        Dim strErrorDetails As String = ""
                        If Me.m_Fault IsNot Nothing Then
                            strErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                        Else
                        End If
                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                        ' Processing stops at the first rejected user. Users sent before it stay
                        ' registered, with their AuthNo already updated in the collection.
                        Return False
                    End If
                End If
            Next
            'すべての追加に成功すればTrueを戻す。
            Return True

        Catch ex As Exception
            ' An exception part way through the loop also leaves the earlier users registered,
            ' with their updated AuthNo values.
            log("RegistUserAuthSetting", False, "Exception")
            Return False
        Finally
        End Try

    End Function

    ' 変更____________________________________________________________________________________________ STRAT
    ''' <summary>
    ''' 「User」写しこみ処理。
    ''' </summary>
    ''' <param name="_UserInfoCollection">対象ユーザーコレクション</param>
    ''' <returns>変更結果です。True/成功します。</returns>
    ''' <remarks>
    ''' iw-ics-bt-2295 の流用
    ''' </remarks>
    Public Function WriteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, _
                                       ByRef executedCount As Integer, _
                                       Optional dProgressValue As Double = 0) As Boolean

        ' 変更 20160118 N-PS-103：UserListで1行目にNoneでAuthTypeを上書きしても、eウィルのAuthTypeがNoneにならない Start

        ' 変更 20160118 N-PS-103：UserListで1行目にNoneでAuthTypeを上書きしても、eウィルのAuthTypeがNoneにならない End

        ' 非対応機種なら終了
        If isSupportUser() = False Then
            ' As with the append method, a model without user support and an empty collection both
            ' return True without sending anything.
            Return True
        End If

        ' 更新対象が無いなら無視。
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        ' RequestCount is 1000, and it goes in the same argument slot used by the per-user writes.
        Dim RequestCount As Integer = 1000
        Dim writePkgData As CAppReqSetPackageData
        Dim tmpPackageFileName As String   ' パッケージファイル
        Const RequestItem As Integer = 0
        Const Mode As Integer = 0
        Dim retCount As Integer = 0
        Dim setCount As Integer = 0
        Dim bResult As Boolean = True
        writePkgData = New CAppReqSetPackageData
        ' The temporary attachment name is obtained before the Try block. The Finally block
        ' deletes that file on every path through the Try, including exceptions.
        tmpPackageFileName = getAttachFileName("tmppkgu0")
        ' tmpRegistErrorInfo is filled by MakeUserPackageData while it builds the file. It is then
        ' stored with this request under the file ID.
        Dim tmpRegistErrorInfo As Hashtable = New Hashtable
        Dim tmpExecuteData As Hashtable = New Hashtable
        Try

            '送信メッセージ設定
            writePkgData.OperatorInfo.AuthKey = m_AuthKey
            writePkgData.LockKey = m_LockKey
            writePkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
            ' Reporting is switched on with this host's address and current callback port, so the
            ' device can report back to this process on that port.
            writePkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            writePkgData.ReportInfo.Address = m_MyAddress
            writePkgData.ReportInfo.PortNo = m_CurrentCallbackPort
            ' Operation is set to Add with a CSV file format, so the attached file must be the CSV
            ' that MakeUserPackageData writes.
            writePkgData.Operation = CAppReqSetPackageData.OperationEnum.Add
            writePkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            writePkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is advanced before serialization, so each package request carries a new ID.
            ' That ID is the key used in m_HashTableFileID below.
            m_FileID += 1
            writePkgData.FileID = m_FileID
            ' Only the header fields set above are serialized into the message. The user data
            ' travels separately in the attachment file.
            Dim tmpMessage As String = CXmlSerializeUtility.GetSerializedXml(writePkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' 変更 20161101：N-PS-204 Authenticationの書き込み時のProductNameまわりの対応 Start
            ' 送信ユーザー情報部分作成
            ' 変更 20170209：N-2B-PS-001 システムログ出力・フル機能版 Start
            CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, tmpPackageFileName, _UserInfoCollection, tmpRegistErrorInfo)
            ' 変更 20170209：N-2B-PS-001 システムログ出力・フル機能版 End
            ' 変更 20161101：N-PS-204 Authenticationの書き込み時のProductNameまわりの対応 End

            'リクエストの送信
            myLogger.XmlLog("WriteUserByPackage_In", tmpMessage)
            'リクエスト送信
            Dim response As String = m_Req.Request("AppReqSetPackageData", RequestItem, RequestCount, tmpMessage, tmpPackageFileName, bResult)
            myLogger.XmlLog("WriteUserByPackage_Out", response)
            m_Response = response
            ' Only the attachment's file name is logged here; the file is deleted in Finally.
            myLogger.log(tmpPackageFileName, "WriteUserByPackage_AttachmentFile", "")

            tmpExecuteData.Add("RegistUserAuthSettingMsg", tmpRegistErrorInfo)
            ' ファイルIDとリクエストの対応を保持しておく。
            m_HashTableFileID(m_FileID) = tmpExecuteData

            ' Success here depends only on the acknowledgement of the package request.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' OpenAPI REQ 成功時
                Me.log("SetPackageData", True, Me.GetMessageResource("UserSetting"))
            Else
                ' OpenAPI REQ 失敗時
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Me.log("SetPackageData", False, Me.GetMessageResource("UserSetting"))
                Return False
            End If
            Return True

        Catch ex As Exception
            ' An exception returns False without a log entry. The Finally block still sets
            ' executedCount and removes the temporary file.
            Return False
        Finally
            ' 送信はしたパッケージ数を返す。
            ' 大半はシーケンス１つに１パッケージだがその限りではなくなったので。
            executedCount = retCount
            ' 添付ファイル削除。
            If File.Exists(tmpPackageFileName) Then File.Delete(tmpPackageFileName)
        End Try

    End Function
    ' 変更____________________________________________________________________________________________ E N D


    ''' <summary>ユーザー設定の書き込み。</summary>
    ''' <returns>書き込み結果</returns>
    Public Function WritePublicUser() As Boolean

        ' 非対応機種またはPublicUser設定が無いなら終了
        If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
            ' Returns True without sending anything when isPublicOn reports no public user for the
            ' current AuthSetting.
            Return True
        End If

        Const RequestItem As Integer = 0
        Const Mode As Integer = 0
        Const RequestCount As Integer = 1000

        Dim bOverWrite As Boolean = False
        Dim bResult As Boolean = True

        Try
            Dim request As String = Nothing
            Dim response As String = Nothing

            Dim userInfo As New CUserInfo
            ' The message is built from the result of Copy on PublicUserSetting. The builder works
            ' on that returned object rather than on the device data itself.
            userInfo.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

            ' 変更 20170224：N-2B-PS-001 システムログ出力・フル機能版 Start
            '認証アプリ名 追加後処理メッセージ作成
            '2015/10/02
            Dim authusersetting As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
            ' 変更 20170224：N-2B-PS-001 システムログ出力・フル機能版 End

            request = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, bOverWrite.ToString.ToLower, bResult.ToString.ToLower, m_LockKey, authusersetting)
            ' The request above gets bOverWrite in the Auto slot and bResult in the OverWrite
            ' slot. It therefore goes out with Auto false and OverWrite true, the opposite
            ' combination from the append method.
            myLogger.XmlLog("WritePublicUser_In", request)

            response = m_Req.Request("AppReqSetUserAuthSetting", RequestItem, RequestCount, request)
            myLogger.XmlLog("WritePublicUser_Out", response)
            m_Response = response

            ' On acknowledgement this method does not read an AuthNo back from the reply, unlike
            ' the append method.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("RegistPublicUserSetting", True)
            Else
                Try
                    'エラー詳細設定 
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                Dim strErrorDetails As String = ""
                If Me.m_Fault IsNot Nothing Then
                    strErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                Else
                End If
                ' As in the append method, the fault details read above are not included in the
                ' failure log entry.
                log("RegistPublicUserSetting", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            ' Any exception from copying the setting, building the message or sending the request
            ' ends here as False.
            log("RegistPublicUserSetting", False)
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' 認証アプリケーション名設定変更処理の為、ExAppIdの書込・削除用に追加させて戴きます。
    ''' </summary>
    ''' <param name="AuthType"></param>
    ''' <returns></returns>
    ''' <remarks>iw-ics-bt-2864 の流用
    ''' </remarks>
    Private Function IsDeletePassword(ByVal AuthType As CAuthMode) As Boolean
        ' Only the exact values "MiddleServer", "Server" and "None" give True. "Device" and any
        ' other value, such as an empty string, give False.
        Select Case AuthType.AuthType
            Case "Device"
                Return False
            Case "MiddleServer", "Server", "None"
                Return True
            Case Else
                Return False
        End Select
    End Function

End Class
End Namespace
