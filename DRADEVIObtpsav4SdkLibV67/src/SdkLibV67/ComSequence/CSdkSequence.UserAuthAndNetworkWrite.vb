' Reads card-authentication data for users from the device and writes user-authentication settings
' and changed network settings back to it, each as an XML request sent through m_Req. Every
' request carries m_AuthKey, and every write also carries m_LockKey. Each reply is stored in
' m_Response, checked with CMessageUtility.IsAck, and on rejection parsed into m_Fault before
' GetOpenApiError is called. WriteNetworkSetting is the driver for network writes: it calls one
' WriteNetwork… method per changed category in a fixed order and stops at the first failure. The
' user-authentication methods loop over a CUserInfo collection, send one request per user, and
' return False at the first rejected user.
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter


Namespace SdkLibV67.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region "ヘッダ処理"

#End Region

#Region "イベント関連"

#End Region

    ''' <summary>
    ''' ユーザー認証用データの取得処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUserAuthDataForCardType2() As Boolean
        ' An unsupported feature counts as success, so a calling sequence carries on instead of
        ' stopping here.
        If Not isSupportUser() Then
            Return True
        End If

        ' The same rule applies to a device with no authentication device support: the method
        ' returns True without sending anything.
        If Not isSupportAuthDevice() Then
            Return True
        End If

        ' An empty card type skips every card request in the loop below, and the method still
        ' returns True.
        Dim CardType2 As String = getCardType2()

        ' These values pass unchanged to m_Req.Request. AttachmentTempFile starts empty so the
        ' Finally block always has a path to check.
        Dim RequestGroup As Integer = 0
        Dim RequestDetail As Integer = 1000
        Dim AttachmentKind As Integer = 100
        Dim AttachmentTempFile As String = ""
        Dim AttachmentFile As String
        Dim Buffer As String
        Dim ResponseMsg As String
        Dim bSucceed As Boolean
        Dim AttachmentInclude As Boolean = False


        Dim userInfo As CUserInfo
        Dim AuthUserSettingType As String

        Try
            ' Walks the users already held in DeviceDataB02. Each user that qualifies gets one
            ' request, and the data returned is stored back into that same user object.
            For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                userInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection(i)

                AuthUserSettingType = ""
                ' Biometric data is checked first. A user who has both biometric and card data is
                ' classed as "BiometricAuth", so no card request is sent for that user.
                If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                    AuthUserSettingType = "BiometricAuth"
                ElseIf "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                    AuthUserSettingType = "CardAuth"
                End If

                ' A request is sent only for a card-authentication user, and only while a card
                ' type is known.
                If AuthUserSettingType.Equals("CardAuth") AndAlso CardType2.Length > 0 Then
                    ' The temporary path is built as m_DataFolder\authtemp_{AuthNo}_{random}.bin.
                    ' For AuthNo "12" and a random value of 345, that gives authtemp_12_345.bin.
                    ' Any file already at that path is deleted before the request is sent.
                    Try
                        '一時ファイル名を生成し
                        AttachmentTempFile = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                        '生成した一時ファイル名のファイルがあったら削除して
                        If File.Exists(AttachmentTempFile) Then
                            File.Delete(AttachmentTempFile)
                        End If

                        '認証データ取得要求を出す
                        Buffer = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userInfo.AuthUserSetting.AuthNo, AuthUserSettingType)
                        ' The request names the user's AuthNo and the chosen method ("CardAuth"),
                        ' and the device's reply is expected to come with the attachment written
                        ' to AttachmentTempFile.
                        myLogger.XmlLog("GetUserAuthData_In", Buffer)
                        '添付ファイル付き要求送信
                        ResponseMsg = m_Req.Request("AppReqGetUserAuthData", RequestGroup, RequestDetail, Buffer, AttachmentTempFile, AttachmentInclude)
                        myLogger.XmlLog("GetUserAuthData_Out", ResponseMsg)
                        ' m_Response keeps the raw reply from the most recent request so callers
                        ' can inspect it after the method returns.
                        m_Response = ResponseMsg

                        ''添付ファイル付き要求送信ログ出力
                        myLogger.log(AttachmentTempFile, "GetUserAuthData_AttachmentFile", "")

                        ' On an acknowledgement, the user's auth data is filled from the reply and
                        ' the attachment file. On a rejection, the fault is recorded and the whole
                        ' method returns False at once; the Finally block still removes the temp
                        ' file.
                        If CMessageUtility.IsAck(ResponseMsg, m_MessageNamespace) Then
                            log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)
                            ' SetAuthData has to finish reading AttachmentTempFile here, because
                            ' the Finally block below deletes the file as soon as this iteration
                            ' ends.
                            CMessageUtility.SetAuthData(ResponseMsg, m_MessageNamespace, AttachmentTempFile, userInfo)
                        Else
                            ' m_Fault is set before GetOpenApiError is called, so that call can
                            ' work from the fault of this reply.
                            m_Fault = CMessageUtility.GetFault(ResponseMsg, m_MessageNamespace)
                            GetOpenApiError()

                            log("GetUserAuthData", False)
                            Return False
                        End If
                    Catch e As Exception
                        ' An exception for one user is only logged. The loop then moves on to the
                        ' next user, so the method can still return True.
                        log("GetUserAuthData", False)
                    Finally
                        ' The file is deleted on every path: success, rejection with an early
                        ' return, or exception. No authtemp file outlives its iteration.
                        If File.Exists(AttachmentTempFile) Then
                            File.Delete(AttachmentTempFile)
                        End If
                    End Try
                End If

            Next
            ' This line is reached only after every user has been processed without a rejected
            ' reply.
            bSucceed = True
        Catch e As Exception
            ' Reached only when something outside the per-user Try fails, such as reading the user
            ' collection itself.
            log("GetUserAuthData", False)
            bSucceed = False
        End Try

        Return bSucceed
    End Function

    ''' <summary>
    ''' 認証ユーザー情報の転送用データの書込み処理
    ''' </summary>
    ''' <param name="_UserInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean
        ' Unsupported user management returns True, which matches GetUserAuthDataForCardType2.
        If Not isSupportUser() Then
            Return True
        End If

        ' Both a null and an empty collection mean there is nothing to write, and that counts as
        ' success.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        '送信前の設定 
        Dim RequestGroup As Integer = 0
        Dim RequestDetail As Integer = 1000
        ' For updates, Auto stays false and OverWrite stays true for every user, so each request
        ' overwrites an existing entry rather than letting the device create one. The flags are
        ' written as lowercase "false" and "true".
        Dim bCreateConditionAuto As Boolean = False
        Dim bCreateConditionOverWrite As Boolean = True
        '送信
        Dim userInfo As CUserInfo
        Dim ReqBuff As String
        Dim ResBuff As String
        Dim ErrDetails As String
        Dim iSuccessNum As Integer = 0
        Dim bSuccess As Boolean
        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                userInfo = _UserInfoCollection(i)

                ' Only users flagged Modified are sent. With a collection of five users where two
                ' are Modified, exactly two requests go out.
                If (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                    'メッセージの作成
                    Dim Buffer As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
                    ' The user's own XML comes from GetAuthUserSettingMessage. Whether the track
                    ' and password parts are included depends on isSupportUserAuthAndTrack() and
                    ' on IsDeletePassword(_AuthMode).
                    ReqBuff = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, bCreateConditionAuto.ToString.ToLower, bCreateConditionOverWrite.ToString.ToLower, m_LockKey, Buffer)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", ReqBuff)
                    '送信.
                    ResBuff = m_Req.Request("AppReqSetUserAuthSetting", RequestGroup, RequestDetail, ReqBuff)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", ResBuff)
                    m_Response = ResBuff

                    ' The first rejected user ends the method with False. Users earlier in the
                    ' loop stay written on the device, and later users are not sent.
                    If CMessageUtility.IsAck(ResBuff, m_MessageNamespace) Then
                        'メッセージの確認　OK
                        iSuccessNum = iSuccessNum + 1
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        'メッセージの確認　エラー
                        Try
                            ' Fault parsing is wrapped in its own Try so a malformed reply cannot
                            ' stop the False return. If GetFault throws, m_Fault keeps whatever it
                            ' held before.
                            m_Fault = CMessageUtility.GetFault(ResBuff, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        ErrDetails = ""
                        ' The m_Fault null check guards the read of detail.Result.ErrorDetails.
                        If m_Fault IsNot Nothing Then
                            ErrDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                End If
            Next
            ' This is reached when every Modified user was acknowledged, and also when none were
            ' Modified.
            bSuccess = True

        Catch e As Exception
            ' Any exception in building, sending or parsing a request ends the method with False.
            ' No later users are sent.
            bSuccess = False
        Finally
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' ユーザー認証情報の設定処理
    ''' </summary>
    ''' <param name="_UserInfoCollection">コレクション</param>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

        ' Unsupported user management counts as success, the same as in the other user methods.
        If Not isSupportUser() Then
            Return True
        End If

        ' Both a null and an empty collection return True without raising any progress events.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If


        '送信前の設定 
        Dim RequestGroup As Integer = 0
        Dim RequestDetail As Integer = 1000
        Dim bCreateConditionAuto As Boolean = False
        Dim bCreateConditionOverWrite As Boolean = True
        '送信
        Dim userInfo As CUserInfo
        Dim ReqBuff As String
        Dim ResBuff As String
        Dim ErrDetails As String
        Dim iSuccessNum As Integer = 0
        Dim bSuccess As Boolean

        'メッセージの定義
        Dim targetItem As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
        Dim totalNumber As String
        ' totalNumber is built once as "/" plus the count, such as "/5". It is the denominator for
        ' each progress message below.
        totalNumber = "/" & _UserInfoCollection.Count

        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                userInfo = _UserInfoCollection(i)

                ' A user without a valid AuthNo is sent as a new entry: Auto is true, OverWrite is
                ' false, and AuthNo is set to "0" as a placeholder. A user with a valid AuthNo is
                ' sent as an overwrite. Both flags are set again for every user, so one user's
                ' mode never carries over to the next.
                If isGoodId(userInfo.AuthUserSetting.AuthNo) = False Then
                    '送信時に更新する対象を設定する
                    bCreateConditionAuto = True
                    bCreateConditionOverWrite = False
                    ' とりあえず初期値<0>にする
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    '送信時に更新する対象を設定する
                    bCreateConditionAuto = False
                    bCreateConditionOverWrite = True
                End If

                ' Raised before each request. For the third of five users (i = 2), the text is the
                ' resource message followed by "3/5".
                RaiseEvent NowExcutingStatus(targetItem & CStr(i + 1) & totalNumber)
                'メッセージの作成
                Dim Buffer As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
                ' This request has the same layout as WriteUserAuthSettingForUpdate. Only the Auto
                ' and OverWrite values differ from user to user.
                ReqBuff = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, bCreateConditionAuto.ToString.ToLower, bCreateConditionOverWrite.ToString.ToLower, m_LockKey, Buffer)
                myLogger.XmlLog("RegistUserAuthSetting_In", ReqBuff)
                '送信.
                ResBuff = m_Req.Request("AppReqSetUserAuthSetting", RequestGroup, RequestDetail, ReqBuff)
                myLogger.XmlLog("RegistUserAuthSetting_Out", ResBuff)
                m_Response = ResBuff

                If CMessageUtility.IsAck(ResBuff, m_MessageNamespace) Then
                    '送信時に更新した対象を取得する
                    'メッセージの確認　OK
                    iSuccessNum = iSuccessNum + 1
                    ' The AuthNo assigned by the device is read from the reply and written back
                    ' into the caller's collection. A user sent with "0" therefore leaves with its
                    ' real number, and the caller's objects are changed by this call.
                    _UserInfoCollection(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(ResBuff, m_MessageNamespace)
                    log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                Else
                    'メッセージの確認　エラー
                    Try
                        m_Fault = CMessageUtility.GetFault(ResBuff, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    ErrDetails = ""
                    If m_Fault IsNot Nothing Then
                        ErrDetails = m_Fault.detail.Result.ErrorDetails
                    End If
                    ' The first rejection stops the loop with False. Users already written keep
                    ' the AuthNo values the device returned.
                    log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                    Return False
                End If
            Next
            bSuccess = True

        Catch e As Exception
            ' Any exception ends the method with False. The method returns True only when every
            ' user in the collection was acknowledged.
            Return False
        Finally
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends each network category that isModifiedNetworkSetting reports as changed, in the fixed
    ''' order written below. The first category to fail ends the sequence with False, and later
    ''' categories stay unsent. The data in m_targetDevice must already be prepared before this is
    ''' called. A run with no changed categories returns True without sending anything.
    ''' </summary>
    Protected Function WriteNetworkSetting() As Boolean

        '前提として送信データは整えておくこと

        'SNMP を送信
        If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
            ' Each category block returns at once on failure. By then m_Response and m_Fault
            ' describe the category that failed.
            If WriteNetworkSnmpSetting() = False Then
                Return False
            End If
        End If

        '全般 を送信
        If (isModifiedNetworkSetting(ENetworkKind.TcpipGeneral)) Then
            If WriteNetworkTcpipGeneralSequence() = False Then
                Return False
            End If
        End If

        'Lpr を送信
        If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
            If WriteNetworkLpr() = False Then
                Return False
            End If
        End If

        'RawPort を送信
        If (isModifiedNetworkSetting(ENetworkKind.RawPort)) Then
            If WriteNetworkRawPort() = False Then
                Return False
            End If
        End If

        'Ipp を送信
        If (isModifiedNetworkSetting(ENetworkKind.Ipp)) Then
            If WriteNetworkIpp() = False Then
                Return False
            End If
        End If

        ' FTP サーバー を送信
        If (isModifiedNetworkSetting(ENetworkKind.Ftpd)) Then
            If WriteNetworkFtpd() = False Then
                Return False
            End If
        End If

        ' FTP クライアント を送信
        If (isModifiedNetworkSetting(ENetworkKind.FtpClient)) Then
            If WriteNetworkFtpClient() = False Then
                Return False
            End If
        End If

        ' HTTP を送信
        If (isModifiedNetworkSetting(ENetworkKind.Http)) Then
            If WriteNetworkHttp() = False Then
                Return False
            End If
        End If

        ' E-mail送信 を送信
        If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
            If WriteNetworkMailSend() = False Then
                Return False
            End If
        End If

        ' E-mail受信 を送信
        If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then

            ' 受信印刷の強制パブリックボックスの設定（CompulsionBox）が指定されていて、
            ' ボックス番号指定が無くてボックス名指定がある場合だけ、「パブリックボックスを作成する処理」を行う 
            With m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox
                ' A public box is created only when the forced box is enabled, no box number is
                ' given, and a box name is given. For example, IsEnable = True, number "" and name
                ' "Scan" creates a box called "Scan", while any non-empty number skips the
                ' creation. Both length checks always run here.
                If (.IsEnable = True) AndAlso ((.BoxDesignationNumber.Length = 0) And (.BoxDesignationName.Length > 0)) Then
                    ' The single box in this list carries only the name and the general-format
                    ' auto-conversion flag copied from the CompulsionBox settings.
                    Dim useBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo()
                    Dim userBoxList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CUserBoxList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CUserBoxList()
                    useBoxInfo.ComInf.BoxName = .BoxDesignationName
                    useBoxInfo.IsGenFormatAutoCnv = .IsGenFormatAutoCnv
                    userBoxList.Add(useBoxInfo)

                    ' The box is created before the mail-receive settings are sent, since those
                    ' settings refer to the box by name.
                    If CreatePublicBox(userBoxList, .BoxDesignationNumber) = False Then
                        ' LastError records box creation as the cause, so a caller can tell this
                        ' failure apart from a rejected mail-receive write.
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC

                        Return False
                    End If
                End If
            End With


            ' WriteNetworkMailReceive runs only after box creation succeeds or is not needed.
            If WriteNetworkMailReceive() = False Then
                Return False
            End If

        End If

        'Slp を送信
        If (isModifiedNetworkSetting(ENetworkKind.Slp)) Then
            If WriteNetworkSlp() = False Then
                Return False
            End If
        End If

        'Ldap
        If (isModifiedNetworkSetting(ENetworkKind.Ldap)) Then
            If WriteNetworkLdap() = False Then
                Return False
            End If
        End If

        'OpenApi
        If (isModifiedNetworkSetting(ENetworkKind.OpenApi)) Then
            If WriteNetworkOpenApi() = False Then
                Return False
            End If
        End If

        'Filtering
        If (isModifiedNetworkSetting(ENetworkKind.Filtering)) Then
            If WriteNetworkFiltering() = False Then
                Return False
            End If
        End If

        'NTP
        If (isModifiedNetworkSetting(ENetworkKind.Ntp)) Then
            If WriteNetworkNtp() = False Then
                Return False
            End If
        End If

        'Windowsネットワーク	
        If (isModifiedNetworkSetting(ENetworkKind.WindowsNetwork)) Then
            If WriteNetworkWindowsNetwork() = False Then
                Return False
            End If
        End If

        'TCP SOCKET
        If (isModifiedNetworkSetting(ENetworkKind.TcpSocket)) Then
            If WriteNetworkTcpSocket() = False Then
                Return False
            End If
        End If

        'Bonjour
        If (isModifiedNetworkSetting(ENetworkKind.Bonjour)) Then
            If WriteNetworkBonjour() = False Then
                Return False
            End If
        End If

        'E-mail受信（SMTP）
        If (isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp)) Then
            If WriteNetworkMailReceiveSmtp() = False Then
                Return False
            End If
        End If

        'S/MIME
        If (isModifiedNetworkSetting(ENetworkKind.Smime)) Then
            If WriteNetworkSmime() = False Then
                Return False
            End If
        End If

        'WebDAV
        If (isModifiedNetworkSetting(ENetworkKind.WebDav)) Then
            If WriteNetworkWebDav() = False Then
                Return False
            End If
        End If

        'WEBサービス
        If (isModifiedNetworkSetting(ENetworkKind.WebService)) Then
            If WriteNetworkWebService() = False Then
                Return False
            End If
        End If

        'シングルサインオンサーバー
        If (isModifiedNetworkSetting(ENetworkKind.SingleSignOn)) Then
            If WriteNetworkSingleSignOnService() = False Then
                Return False
            End If
        End If

        ' This is reached only when every changed category was written without a failure.
        Return True

    End Function


    ''' <summary>
    ''' Each WriteNetwork… method below follows the same steps. It builds the category XML from
    ''' NetworkSetting, wraps it in an AppReqSetDeviceInfoDetail with a RequestItem name, sends it,
    ''' and returns True on an acknowledgement. On a rejection or any exception it returns False.
    ''' </summary>
    Public Function WriteNetworkBonjour() As Boolean
        Dim reqGrp As Integer = 0
        Dim reqDtl As Integer = 0
        Try
            Dim AppReqMsg As String
            Dim reqBuff As String
            Dim ResponseMsg As String
            AppReqMsg = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' The Bonjour XML is placed straight after LockKey with no wrapper element, so
            ' GetDeviceNetworkSetting_Bonjour supplies its own enclosing element.
            reqBuff = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, AppReqMsg)
            myLogger.XmlLog("WriteNetworkBonjour_In", reqBuff)
            ResponseMsg = m_Req.Request("AppReqSetDeviceInfoDetail", reqGrp, reqDtl, reqBuff)
            myLogger.XmlLog("WriteNetworkBonjour_Out", ResponseMsg)
            m_Response = ResponseMsg
            ' On a rejection the fault is recorded before returning False. An error while parsing
            ' the fault is ignored, so the result is still False.
            If CMessageUtility.IsAck(ResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkBonjour", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(ResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkBonjour", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' An exception anywhere, including while the message is built, returns False without
            ' logging.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The Filtering XML is wrapped in a &lt;Filtering&gt; element by this method.
    ''' </summary>
    Public Function WriteNetworkFiltering() As Boolean
        Dim reqGrp As Integer = 0
        Dim reqDtl As Integer = 0
        Try
            Dim AppReqMsg As String
            Dim reqBuff As String
            Dim ResponseMsg As String
            AppReqMsg = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' The <Filtering> wrapper added here means GetDeviceNetworkSetting_Filtering supplies
            ' only the inner content.
            reqBuff = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, AppReqMsg)
            myLogger.XmlLog("WriteNetworkFiltering_In", reqBuff)
            ResponseMsg = m_Req.Request("AppReqSetDeviceInfoDetail", reqGrp, reqDtl, reqBuff)
            myLogger.XmlLog("WriteNetworkFiltering_Out", ResponseMsg)
            m_Response = ResponseMsg
            If CMessageUtility.IsAck(ResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkFiltering", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(ResponseMsg, m_MessageNamespace)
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
    ''' <summary>
    ''' The FTP client XML is inserted with no wrapper, in the same way as Bonjour.
    ''' </summary>
    Public Function WriteNetworkFtpClient() As Boolean
        Dim reqGrp As Integer = 0
        Dim reqDtl As Integer = 0
        Try
            Dim AppReqMsg As String
            Dim reqBuff As String
            Dim ResponseMsg As String
            AppReqMsg = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' The RequestItem value "FtpClient" selects the category on the device, and the body
            ' follows LockKey directly.
            reqBuff = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, AppReqMsg)
            myLogger.XmlLog("WriteNetworkFtpClient_In", reqBuff)
            ResponseMsg = m_Req.Request("AppReqSetDeviceInfoDetail", reqGrp, reqDtl, reqBuff)
            myLogger.XmlLog("WriteNetworkFtpClient_Out", ResponseMsg)
            m_Response = ResponseMsg
            If CMessageUtility.IsAck(ResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkFtpClient", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(ResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkFtpClient", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the FTP server settings, except on a device whose security level is high.
    ''' </summary>
    Public Function WriteNetworkFtpd() As Boolean
        Dim reqGrp As Integer = 0
        Dim reqDtl As Integer = 0
        Try
            ' On a high-security device nothing is sent and the method returns True, so
            ' WriteNetworkSetting continues with the next category.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() Then
                '高セキュリティの装置では送信できない
                Return True
            End If
            Dim AppReqMsg As String
            Dim reqBuff As String
            Dim ResponseMsg As String
            AppReqMsg = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            reqBuff = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, AppReqMsg)
            myLogger.XmlLog("WriteNetworkFtpd_In", reqBuff)
            ResponseMsg = m_Req.Request("AppReqSetDeviceInfoDetail", reqGrp, reqDtl, reqBuff)
            myLogger.XmlLog("WriteNetworkFtpd_Out", ResponseMsg)
            m_Response = ResponseMsg
            If CMessageUtility.IsAck(ResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkFtpd", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(ResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkFtpd", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The IPP XML is wrapped in an &lt;Ipp&gt; element by this method, as is done for Filtering.
    ''' </summary>
    Public Function WriteNetworkIpp() As Boolean
        Dim reqGrp As Integer = 0
        Dim reqDtl As Integer = 0
        Try
            Dim AppReqMsg As String
            Dim reqBuff As String
            Dim ResponseMsg As String
            AppReqMsg = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' Only the inner content comes from GetDeviceNetworkSetting_Ipp, and <Ipp> encloses it
            ' here.
            reqBuff = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, AppReqMsg)
            myLogger.XmlLog("WriteNetworkIpp_In", reqBuff)
            ResponseMsg = m_Req.Request("AppReqSetDeviceInfoDetail", reqGrp, reqDtl, reqBuff)
            myLogger.XmlLog("WriteNetworkIpp_Out", ResponseMsg)
            m_Response = ResponseMsg
            If CMessageUtility.IsAck(ResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkIpp", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(ResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkIpp", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The HTTP XML is wrapped in an &lt;Http&gt; element by this method. Otherwise it follows the
    ''' same send, acknowledgement and fault steps as the other network writes.
    ''' </summary>
    Public Function WriteNetworkHttp() As Boolean
        Dim reqGrp As Integer = 0
        Dim reqDtl As Integer = 0
        Try
            Dim AppReqMsg As String
            Dim reqBuff As String
            Dim ResponseMsg As String
            AppReqMsg = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' Only the inner content comes from GetDeviceNetworkSetting_Http, and <Http> encloses
            ' it here.
            reqBuff = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, AppReqMsg)
            myLogger.XmlLog("WriteNetworkHttp_In", reqBuff)
            ResponseMsg = m_Req.Request("AppReqSetDeviceInfoDetail", reqGrp, reqDtl, reqBuff)
            myLogger.XmlLog("WriteNetworkHttp_Out", ResponseMsg)
            m_Response = ResponseMsg
            If CMessageUtility.IsAck(ResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkHttp", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(ResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkHttp", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class

End Namespace
