' Reads user authentication data from the target device, writes user authentication settings, and
' writes the modified groups of network settings. Every request is built as XML around m_AuthKey
' (and m_LockKey for writes), sent through m_Req, logged, and kept in m_Response. A negative reply
' fills m_Fault through GetOpenApiError. The per-user methods walk a collection and raise
' NowExcutingStatus or log per entry. Reads copy results back into the device-side user entries,
' and registration writes the device's AuthNo back into the caller's entries. WriteNetworkSetting
' calls one writer per modified settings kind in a fixed order and stops at the first failure. The
' packet-filter writer first validates its data through a separate check request.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence
#Region "変数定義"

#End Region

#Region "イベント定義"
    ''' <summary>
    ''' Raised by the per-user loops with a resource message followed by "n/total", such as "...2/5"
    ''' for the second of five entries.
    ''' </summary>
    Public Event NowExcutingStatus As NowExcutingStatusEventHandler
#End Region

#Region "SS010.GetUserAuthData ユーザー認証情報取得"
    ''' <summary>
    ''' Fetches stored authentication data for each device-side user that has biometric or card
    ''' data, and stores it back into that same user entry. It returns False on the first negative
    ''' reply or on an exception outside the per-user block, and True otherwise.
    ''' </summary>
    Public Function GetUserAuthData() As Boolean
        If Not isSupportUser() Then
            Return True
        End If

        If Not isSupportAuthDevice() Then
            Return True
        End If

        Dim AuthKind As String = getCardType()

        'AppReq結果の初期値
        Dim beginResult As Integer = 0       '開始結果
        Dim endResult As Integer = 1000      '終了結果
        Dim scopeResult As Integer = 100     'スコープ属性
        Dim targetAttach As String = ""      '添付ファイル名称
        Dim isAttachment As Boolean = False
        Dim DeviceAuthMethod As String
        Dim i As Integer
        Try
            For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                With m_targetDevice.DeviceDataB02.Authentication.UserCollection(i)
                    DeviceAuthMethod = ""
                    ' Biometric data takes precedence, so a user with both kinds present is
                    ' fetched as biometric only.
                    If "Exist".Equals(.AuthUserSetting.BiometricAuthData) Then
                        DeviceAuthMethod = "BiometricAuth"
                    ElseIf "Exist".Equals(.AuthUserSetting.CardAuthData) Then
                        DeviceAuthMethod = "CardAuth"
                    End If

                    If Not DeviceAuthMethod.Equals("") Then
                        Try
                            '認証情報を取得する
                            targetAttach = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", .AuthUserSetting.AuthNo, m_rnd.Next())
                            If System.IO.File.Exists(targetAttach) Then
                                System.IO.File.Delete(targetAttach)
                            End If

                            '入力データXML文字列の作成
                            Dim requestXml As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, .AuthUserSetting.AuthNo, DeviceAuthMethod)
                            myLogger.XmlLog("GetUserAuthData_In", requestXml)
                            ' The attachment path goes with the request. On success, SetAuthData
                            ' reads the reply and that file into the same user entry being
                            ' iterated.
                            Dim retXml As String = m_Req.Request("AppReqGetUserAuthData", beginResult, endResult, requestXml, targetAttach, isAttachment)
                            myLogger.XmlLog("GetUserAuthData_Out", retXml)

                            m_Response = retXml
                            myLogger.log(targetAttach, "GetUserAuthData_AttachmentFile", "")
                            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                                log("GetUserAuthData", True, .AuthUserSetting.AuthNo)
                                CMessageUtility.SetAuthData(retXml, m_MessageNamespace, targetAttach, m_targetDevice.DeviceDataB02.Authentication.UserCollection(i))
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch exFault As Exception
                                End Try
                                log("GetUserAuthData", False)
                                ' A negative reply ends the whole scan with False. The Finally
                                ' below still deletes the attachment first.
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception for one user is logged, and the loop continues with the
                            ' next user, so it does not make the method fail.
                            log("GetUserAuthData", False)
                        Finally
                            If System.IO.File.Exists(targetAttach) Then
                                System.IO.File.Delete(targetAttach)
                            End If
                        End Try
                    End If
                End With
            Next

            Return True
        Catch ex As Exception
            log("GetUserAuthData", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same as GetUserAuthData but restricted to card data. It only sends requests when
    ''' getCardType2 returns a non-empty string; otherwise it finishes with True and nothing
    ''' fetched.
    ''' </summary>
    Public Function GetUserAuthDataForCardType2() As Boolean
        If Not isSupportUser() Then
            Return True
        End If

        If Not isSupportAuthDevice() Then
            Return True
        End If

        Dim AuthKind As String = getCardType2()

        'AppReq結果の初期値
        Dim beginResult As Integer = 0       '開始結果
        Dim endResult As Integer = 1000      '終了結果
        Dim scopeResult As Integer = 100     'スコープ属性
        Dim targetAttach As String = ""      '添付ファイル名称
        Dim isAttachment As Boolean = False
        Dim DeviceAuthMethod As String
        Dim i As Integer
        Try
            For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                With m_targetDevice.DeviceDataB02.Authentication.UserCollection(i)
                    DeviceAuthMethod = ""
                    If "Exist".Equals(.AuthUserSetting.BiometricAuthData) Then
                        DeviceAuthMethod = "BiometricAuth"
                    ElseIf "Exist".Equals(.AuthUserSetting.CardAuthData) Then
                        DeviceAuthMethod = "CardAuth"
                    End If

                    ' A user holding both biometric and card data was classed as BiometricAuth
                    ' above, so that user is skipped here.
                    If DeviceAuthMethod.Equals("CardAuth") AndAlso AuthKind.Length > 0 Then
                        Try
                            '認証情報を取得する
                            targetAttach = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", .AuthUserSetting.AuthNo, m_rnd.Next())
                            If System.IO.File.Exists(targetAttach) Then
                                System.IO.File.Delete(targetAttach)
                            End If

                            '入力データXML文字列の作成
                            Dim requestXml As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, .AuthUserSetting.AuthNo, DeviceAuthMethod)
                            myLogger.XmlLog("GetUserAuthData_In", requestXml)
                            Dim retXml As String = m_Req.Request("AppReqGetUserAuthData", beginResult, endResult, requestXml, targetAttach, isAttachment)
                            myLogger.XmlLog("GetUserAuthData_Out", retXml)

                            m_Response = retXml
                            myLogger.log(targetAttach, "GetUserAuthData_AttachmentFile", "")
                            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                                log("GetUserAuthData", True, .AuthUserSetting.AuthNo)
                                CMessageUtility.SetAuthData(retXml, m_MessageNamespace, targetAttach, m_targetDevice.DeviceDataB02.Authentication.UserCollection(i))
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch exFault As Exception
                                End Try
                                log("GetUserAuthData", False)
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False)
                        Finally
                            If System.IO.File.Exists(targetAttach) Then
                                System.IO.File.Delete(targetAttach)
                            End If
                        End Try
                    End If
                End With
            Next

            Return True
        Catch ex As Exception
            log("GetUserAuthData", False)
            Return False
        End Try
    End Function
#End Region

#Region "SS016.WriteUserAuthSetting ユーザー認証設定書込"
    ''' <summary>
    ''' Sends an update for each entry whose EditFlag is Modified, with Auto false and OverWrite
    ''' true, so existing numbers are overwritten rather than new ones created. The first negative
    ''' reply returns False, and updates already acknowledged stay in place.
    ''' </summary>
    Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

        If Not isSupportUser() Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        'AppReq結果の初期値
        Dim beginResult As Integer = 0       '開始結果
        Dim endResult As Integer = 1000      '終了結果

        ' Integers convert to Boolean: 0 becomes False and 1 becomes True. ToString().ToLower()
        ' then writes "false" and "true" into Auto and OverWrite.
        Dim RegistAuthUserData As Boolean = 0
        Dim OverWriteAuth As Boolean = 1

        Dim successCount As Integer = 0

        Try
            Dim index As Integer
            For index = 0 To _UserInfoCollection.Count - 1
                '■リクエスト実行
                If _UserInfoCollection.Item(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' The user element is built by GetAuthUserSettingMessage. The results of
                    ' IsSupportUserAuthAndTrack and IsDeletePassword(_AuthMode) are passed in as
                    ' its flags.
                    Dim userSetting As String = CMessageUtility.GetAuthUserSettingMessage(_UserInfoCollection.Item(index).AuthUserSetting, m_MessageNamespace, IsSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                    '入力データXML文字列の作成
                    Dim requestXml As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                             "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, RegistAuthUserData.ToString().ToLower(), OverWriteAuth.ToString().ToLower(), m_LockKey, userSetting)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", requestXml)
                    Dim retXml As String = m_Req.Request("AppReqSetUserAuthSetting", beginResult, endResult, requestXml)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", retXml)

                    m_Response = retXml
                    If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                        successCount = successCount + 1
                        log("RegistUserAuthSetting", True, _UserInfoCollection.Item(index).AuthUserSetting.UserName)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim ErrorDetails As String = ""
                        If m_Fault IsNot Nothing Then
                            ErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistUserAuthSetting", False, _UserInfoCollection.Item(index).AuthUserSetting.UserName)
                        Return False
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Registers or overwrites each listed user in turn, raising a progress event per entry. It
    ''' writes the AuthNo returned by the device back into the caller's collection, so the input is
    ''' modified.
    ''' </summary>
    Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean
        If Not isSupportUser() Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        'AppReq結果の初期値
        Dim beginResult As Integer = 0       '開始結果
        Dim endResult As Integer = 1000      '終了結果

        Dim RegistAuthUserData As Boolean = 0
        Dim OverWriteAuth As Boolean = 1

        Dim successCount As Integer = 0

        Dim currentProccess As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
        Dim totalProccess As String = "/" & CType(_UserInfoCollection.Count, String)

        Try
            Dim index As Integer
            For index = 0 To _UserInfoCollection.Count - 1
                ' An entry whose AuthNo passes isGoodId is sent with Auto false and OverWrite
                ' true. Otherwise it is sent with Auto true and OverWrite false, and its AuthNo in
                ' the caller's object is set to "0" before the request.
                If isGoodId(_UserInfoCollection(index).AuthUserSetting.AuthNo) Then
                    RegistAuthUserData = 0
                    OverWriteAuth = 1
                Else
                    RegistAuthUserData = 1
                    OverWriteAuth = 0
                    _UserInfoCollection(index).AuthUserSetting.AuthNo = "0"
                End If

                ' The message and the "/total" suffix are built once before the loop. For example,
                ' index 1 of a four-entry list shows the message followed by "2/4".
                RaiseEvent NowExcutingStatus(currentProccess & CType(index + 1, String) & totalProccess)

                '■リクエスト実行
                Dim userSetting As String = CMessageUtility.GetAuthUserSettingMessage(_UserInfoCollection.Item(index).AuthUserSetting, m_MessageNamespace, IsSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
                '入力データXML文字列の作成
                Dim requestXml As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                         "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, RegistAuthUserData.ToString().ToLower(), OverWriteAuth.ToString().ToLower(), m_LockKey, userSetting)
                myLogger.XmlLog("RegistUserAuthSetting_In", requestXml)
                Dim retXml As String = m_Req.Request("AppReqSetUserAuthSetting", beginResult, endResult, requestXml)
                myLogger.XmlLog("RegistUserAuthSetting_Out", retXml)

                m_Response = retXml
                If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                    successCount = successCount + 1
                    ' On acknowledgement, AuthNo is taken from the reply. After a mid-list
                    ' failure, earlier entries already hold their new numbers, and the failing
                    ' entry keeps "0" if it was reset above.
                    _UserInfoCollection.Item(index).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(retXml, m_MessageNamespace)
                    log("RegistUserAuthSetting", True, _UserInfoCollection(index).AuthUserSetting.UserName)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim ErrorDetails As String = ""
                    If m_Fault IsNot Nothing Then
                        ErrorDetails = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistUserAuthSetting", False, _UserInfoCollection(index).AuthUserSetting.UserName)
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "SS030.WriteNetworkSetting ネットワーク設定書込(ドライバ開発加工)"
    ''' <summary>
    ''' Calls one writer for each settings kind that isModifiedNetworkSetting reports as changed, in
    ''' the fixed order below. Kinds not modified are skipped, and with none modified the method
    ''' returns True having sent nothing. The first writer returning False stops the sequence, and
    ''' kinds written before it are not undone.
    ''' </summary>
    Protected Function WriteNetworkSetting() As Boolean
        If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
            If Not WriteNetworkSnmpSetting() Then
                Return False
            End If
        End If

        ' TCP/IP一般
        If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
            If Not WriteNetworkTcpipGeneralSequence() Then
                Return False
            End If
        End If

        ' LPR
        If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
            If Not WriteNetworkLpr() Then
                Return False
            End If
        End If

        ' RAWポート
        If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
            If Not WriteNetworkRawPort() Then
                Return False
            End If
        End If

        ' IPP
        If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
            If Not WriteNetworkIpp() Then
                Return False
            End If
        End If

        ' FTPサーバ
        If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
            If Not WriteNetworkFtpd() Then
                Return False
            End If
        End If

        ' FTPクライアント
        If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
            If Not WriteNetworkFtpClient() Then
                Return False
            End If
        End If

        ' HTTP
        If isModifiedNetworkSetting(ENetworkKind.Http) Then
            If Not WriteNetworkHttp() Then
                Return False
            End If
        End If

        ' メール送信(SMTP)
        If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
            If Not WriteNetworkMailSend() Then
                Return False
            End If
        End If

        ' メール受信(POP/SMTP)
        If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
            ' When the compulsion box is enabled with a name but no number, a public box with that
            ' name and the format flag is created before the mail-receive settings are written.
            ' The empty number is passed to CreatePublicBox.
            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable AndAlso
               (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 And
               m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0) Then
                Dim box = New DataObjectV613.Device.Box.CBoxInfo
                Dim boxList = New DataObjectV613.Device.Box.CUserBoxList
                box.ComInf.BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                box.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                boxList.Add(box)
                If Not CreatePublicBox(boxList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) Then
                    ' Within this method, LastError is set only on this path. A failure from any
                    ' writer returns False without touching LastError here.
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If
            If Not WriteNetworkMailReceive() Then
                Return False
            End If
        End If

        ' SLPポート
        If isModifiedNetworkSetting(ENetworkKind.Slp) Then
            If Not WriteNetworkSlp() Then
                Return False
            End If
        End If

        ' LDAP
        If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
            If Not WriteNetworkLdap() Then
                Return False
            End If
        End If

        ' OpenAPIポート
        If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
            If Not WriteNetworkOpenApi() Then
                Return False
            End If
        End If

        ' フィルタリング
        If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
            If Not WriteNetworkFiltering() Then
                Return False
            End If
        End If

        ' 時刻設定
        If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
            If Not WriteNetworkNtp() Then
                Return False
            End If
        End If
        ' Microsoft Networks
        If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
            If Not WriteNetworkWindowsNetwork() Then
                Return False
            End If
        End If
        ' TCPソケット
        If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
            If Not WriteNetworkTcpSocket() Then
                Return False
            End If
        End If
        ' Bonjour
        If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
            If Not WriteNetworkBonjour() Then
                Return False
            End If
        End If

        '電子メール印刷(SMTPサーバ機能)
        If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
            If Not WriteNetworkMailReceiveSmtp() Then
                Return False
            End If
        End If

        ' Smime
        If isModifiedNetworkSetting(ENetworkKind.Smime) Then
            If Not WriteNetworkSmime() Then
                Return False
            End If
        End If

        ' WebDav
        If isModifiedNetworkSetting(ENetworkKind.WebDav) Then
            If Not WriteNetworkWebDav() Then
                Return False
            End If
        End If

        ' Web Service
        If isModifiedNetworkSetting(ENetworkKind.WebService) Then
            If Not WriteNetworkWebService() Then
                Return False
            End If
        End If

        ' SingleSignOnService
        If isModifiedNetworkSetting(ENetworkKind.SingleSignOn) Then
            If Not WriteNetworkSingleSignOnService() Then
                Return False
            End If
        End If

        Return True
    End Function

#Region "WriteNetworkBonjour ネットワーク WriteNetworkBonjour設定書込"
    ''' <summary>
    ''' Serializes the Bonjour part of the network settings and sends it as the Bonjour item of
    ''' AppReqSetDeviceInfoDetail. The generated XML is placed directly inside the request. Unlike
    ''' the user methods, which pass 0 and 1000, this passes 0 and 0 as the two numeric request
    ''' arguments.
    ''' </summary>
    Public Function WriteNetworkBonjour() As Boolean
        'AppReq結果の初期値
        Dim beginResult As Integer = 0       '開始結果
        Dim endResult As Integer = 0      '終了結果
        Try
            '■設定値のXML文字列を作成
            Dim requestParamXml As String = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            '■リクエスト実行
            Dim requestXml As String =
                String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, requestParamXml)
            myLogger.XmlLog("WriteNetworkBonjour_In", requestXml)
            Dim retXml As String = m_Req.Request("AppReqSetDeviceInfoDetail", beginResult, endResult, requestXml)
            myLogger.XmlLog("WriteNetworkBonjour_Out", retXml)

            m_Response = retXml
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                log("WriteNetworkBonjour", True)
            Else
                ' Exceptions from reading the fault are swallowed so the failure is still logged
                ' and returned as False.
                Try
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkBonjour", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "WriteNetworkFiltering ネットワーク WriteNetworkFiltering設定書込"
    ''' <summary>
    ''' Writes the filtering settings, wrapping the generated XML in a Filtering element.
    ''' </summary>
    Public Function WriteNetworkFiltering() As Boolean
        'AppReq結果の初期値
        Dim beginResult As Integer = 0       '開始結果
        Dim endResult As Integer = 0      '終了結果
        Try

            ' Validation runs only while packet filtering is enabled. A failed check returns False
            ' before any filtering setting is sent.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IsPacketFilteringEnable) Then
                If Not ValidatePacketFilteringData() Then
                    Return False
                End If
            End If


            '■設定値のXML文字列を作成
            Dim requestParamXml As String = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            '■リクエスト実行
            Dim requestXml As String =
                String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, requestParamXml)
            myLogger.XmlLog("WriteNetworkFiltering_In", requestXml)
            Dim retXml As String = m_Req.Request("AppReqSetDeviceInfoDetail", beginResult, endResult, requestXml)
            myLogger.XmlLog("WriteNetworkFiltering_Out", retXml)

            m_Response = retXml
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                log("WriteNetworkFiltering", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkFiltering", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region


#Region "ValidatePacketFilterData パケットフィルタデータの検証"
    ''' <summary>
    ''' Asks the device to check the packet-filter entries before they are written. The request
    ''' carries the AuthKey and the filter data but no LockKey. It returns False on a negative
    ''' reply, a rejected response or any reported NG entry.
    ''' </summary>
    Public Function ValidatePacketFilteringData() As Boolean

        'AppReq結果の初期値
        Dim beginResult As Integer = 0       '開始結果
        Dim endResult As Integer = 0      '終了結果
        Try

            '■設定値のXML文字列を作成
            Dim requestParamXml As String = CMessageUtility.GetPacketFilteringDataStatus(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering)

            '■リクエスト実行
            Dim requestXml As String =
                String.Format("<AppReqCheckPacketFilter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><PacketFiltering>{1}</PacketFiltering></AppReqCheckPacketFilter>", m_AuthKey, requestParamXml)
            myLogger.XmlLog("GetPacketFilteringDataStatus_In", requestXml)
            Dim retXml As String = m_Req.Request("AppReqCheckPacketFilter", beginResult, endResult, requestXml)
            myLogger.XmlLog("GetPacketFilteringDataStatus_Out", retXml)

            m_Response = retXml
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' GetPacketFilteringDataValidationResponse reads the reply into IPFiltering, whose
                ' OK and NG index lists are examined next. A False return fails the check with a
                ' log line.
                If CMessageUtility.GetPacketFilteringDataValidationResponse(retXml, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering) Then
                    ' Exactly 100 OK entries counts as a full pass. Otherwise each NG index is
                    ' reported through rptlog; for example, NG indices 3 and 7 give two report
                    ' lines and False. With fewer than 100 OK entries and no NG entries, control
                    ' falls through to True without a log line.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalOKData.IndexList.Count = 100 Then
                        log("CheckPacketFilterData", True)
                    Else
                        Dim GetPacketFilteringTotalNGData = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalNGData
                        If GetPacketFilteringTotalNGData.IndexList.Count > 0 Then
                            For Each NGIndex As Integer In GetPacketFilteringTotalNGData.IndexList
                                rptlog(String.Format(GetMessageResource("CheckPacketFilterError"), NGIndex), False)
                            Next
                            Return False
                        End If
                    End If
                Else
                    log("CheckPacketFilterData", False)
                    Return False
                End If
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("CheckPacketFilterData", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
#End Region


End Class
End Namespace
