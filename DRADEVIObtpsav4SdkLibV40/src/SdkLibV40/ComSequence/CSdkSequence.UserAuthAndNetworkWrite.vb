Imports DRADEVIO.bt.psa.v4.ErrorHandler

Imports DRADEVIO.bt.psa.v4.Utility

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.System
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.System
Imports DRADEVIO.bt.psa.v4.SdkLibV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.System
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.System
Imports DRADEVIO.bt.psa.v4.SdkLibV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ComSequence
Namespace SdkLibV40.ComSequence
#End If
Partial Public MustInherit Class CSdkSequence
    'Names of instance of data class 


    'Names of instance of logger
#Region "SET コレクション（全件）"
#Region "   SET           UserAuthSetting"
    ''' <summary>
    ''' 編集対象のユーザ認証設定情報を更新します。
    ''' </summary>
    ''' <param name="_UserInfoCollection">ユーザ情報コレクション</param>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

        ' A device without user support counts as success, and nothing is sent.
        If Not Me.isSupportUser() Then
            Return True
        End If

        ' A null or empty collection counts as success with no request made.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If


        Const FUNCTION_NAME As String = "WriteUserAuthSettingForUpdate"
        Const TRANSACTIONCODE As Integer = 0
        Const TIMEOUT As Integer = 1000
        ' Updates always target the entry at its existing AuthNo: overwrite on, automatic
        ' numbering off. Unlike RegistUserAuthSetting, no check on AuthNo is made here.
        Dim overWrite = True
        Dim auto = False

        Dim ResultNum As Integer = 0
        Dim appRequest As String
        Dim appResponse As String
        Dim userInfo As CUserInfo
        Dim userAuthSetting As String

        Try
            '*******************************************************************************************
            '***  1.ユーザ情報数分繰り返し処理                                                        ***
            '*******************************************************************************************
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                userInfo = _UserInfoCollection.Item(i)

                '編集の場合、Updateを追加する
                If userInfo.EditFlag = 0 Then


                    userAuthSetting = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack())

                    'リクエストXMLを作成する
                    appRequest = String.Format("<AppReqSetUserAuthSetting>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<CreateCondition>" & _
                                                        "<Auto>{1}</Auto>" & _
                                                        "<OverWrite>{2}</OverWrite>" & _
                                                    "</CreateCondition>" & _
                                                    "<LockKey>{3}</LockKey>" & _
                                                    "{4}" & _
                                                "</AppReqSetUserAuthSetting>",
                                                m_AuthKey, auto.ToString.ToLower(), overWrite.ToString.ToLower(), m_LockKey, userAuthSetting)
                    'ログ出力
                    myLogger.XmlLog(FUNCTION_NAME & "_In", appRequest)

                    '応答電文を取得する
                    appResponse = m_Req.Request("AppReqSetUserAuthSetting", TRANSACTIONCODE, TIMEOUT, appRequest)
                    myLogger.XmlLog(FUNCTION_NAME & "_Out", appResponse)
                    ' Each request overwrites m_Response. After the loop it holds only the reply
                    ' to the last entry sent.
                    m_Response = appResponse

                    ' Any reply that IsAck does not accept, including one that cannot be parsed,
                    ' is handled as a failure.
                    If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                        ResultNum = ResultNum + 1
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        '失敗、また、失敗をログ出力する。
                        Try
                            ' Parsing the fault is best effort. Any exception is swallowed so the
                            ' False result is still returned. If GetFault throws, m_Fault keeps
                            ' whatever value an earlier call left there.
                            m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errorMsg As String = ""
                        If m_Fault IsNot Nothing Then
                            errorMsg = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)

                        ' The first failure stops the loop. Entries already acknowledged stay
                        ' written on the device, and later entries are not sent.
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception

            ' Any exception, including a null AuthUserSetting or a failed request, ends with
            ' False. Entries acknowledged before it stay on the device.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ユーザ認証設定情報を登録します。
    ''' </summary>
    ''' <param name="_UserInfoCollection">ユーザ情報コレクション</param>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

        ' A device without user support counts as success, and nothing is sent.
        If Not Me.isSupportUser() Then
            Return True
        End If

        ' A null or empty collection counts as success with no request made.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If


        Const FUNCTION_NAME As String = "RegistUserAuthSetting"
        Const TRANSACTIONCODE As Integer = 0
        Const TIMEOUT As Integer = 1000
        Dim overWrite = True
        Dim auto = False

        Dim ResultNum As Integer = 0
        Dim appRequest As String
        Dim appResponse As String
        Dim userInfo As CUserInfo
        Dim userAuthSetting As String

        Try
            '*******************************************************************************************
            '***  1.ユーザ情報数分繰り返し処理                                                        ***
            '*******************************************************************************************
            For i As Integer = 0 To _UserInfoCollection.Count - 1

                userInfo = _UserInfoCollection.Item(i)

                ' AuthNo is read before the possible reset below, so the check sees the caller's
                ' value.
                Dim index As String = userInfo.AuthUserSetting.AuthNo

                If Not Me.isGoodId(index) Then
                    auto = True
                    overWrite = False
                    ' This changes the caller's object, not a copy of the value. If the request
                    ' below fails, the entry is left with AuthNo "0".
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    ' Both flags are set again on every pass. Otherwise an automatic-mode entry
                    ' would leave Auto true and OverWrite false for the valid entries after it.
                    auto = False
                    overWrite = True
                End If


                ' The message shape depends on isSupportUserAuthAndTrack, so the same entry can
                ' give different XML on different devices.
                userAuthSetting = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack())

                'リクエストXMLを作成する
                appRequest = String.Format("<AppReqSetUserAuthSetting>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<CreateCondition>" & _
                                                    "<Auto>{1}</Auto>" & _
                                                    "<OverWrite>{2}</OverWrite>" & _
                                                "</CreateCondition>" & _
                                                "<LockKey>{3}</LockKey>" & _
                                                "{4}" & _
                                            "</AppReqSetUserAuthSetting>",
                                            m_AuthKey, auto.ToString.ToLower(), overWrite.ToString.ToLower(), m_LockKey, userAuthSetting)
                'ログ出力
                myLogger.XmlLog(FUNCTION_NAME & "_In", appRequest)

                '応答電文を取得する
                appResponse = m_Req.Request("AppReqSetUserAuthSetting", TRANSACTIONCODE, TIMEOUT, appRequest)
                myLogger.XmlLog(FUNCTION_NAME & "_Out", appResponse)
                ' Each request overwrites m_Response. After the loop it holds only the reply to
                ' the last entry sent.
                m_Response = appResponse

                If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                    ResultNum = ResultNum + 1
                    ' On success, AuthNo is replaced with the number parsed from the reply. For an
                    ' entry sent with "0", this is the only place its real number reaches the
                    ' caller's collection.
                    _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(appResponse, m_MessageNamespace)
                    log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                Else
                    '失敗、また、失敗をログ出力する。
                    Try
                        ' Parsing the fault is best effort. Any exception is swallowed so the
                        ' False result is still returned. If GetFault throws, m_Fault keeps
                        ' whatever value an earlier call left there.
                        m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim errorMsg As String = ""
                    If m_Fault IsNot Nothing Then
                        errorMsg = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)

                    ' The first failed entry ends the whole call. Entries acknowledged earlier in
                    ' the loop are already stored on the device and are not undone. Entries after
                    ' this one are never sent.
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception

            ' Any exception ends with False. AuthNo values already written back by earlier passes
            ' stay in the collection.
            Return False
        End Try

    End Function

#End Region
#End Region

#Region "   SET           NetworkSetting"
    ''' <summary>
    ''' 各管理者設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Protected Function WriteNetworkSetting() As Boolean

        ' Only kinds flagged as modified are sent, each as a separate request, in this fixed
        ' order. The first failure returns False at once. Kinds applied before it remain applied,
        ' and kinds after it are not attempted. A False result therefore does not mean nothing
        ' changed.
        If Me.isModifiedNetworkSetting(ENetworkKind.Snmp) Then
            If Not Me.WriteNetworkSnmpSetting() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
            If Not Me.WriteNetworkTcpipGeneral() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Lpr) Then
            If Not Me.WriteNetworkLpr() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.RawPort) Then
            If Not Me.WriteNetworkRawPort() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Ipp) Then
            If Not Me.WriteNetworkIpp() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
            If Not Me.WriteNetworkFtpd() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
            If Not Me.WriteNetworkFtpClient() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Http) Then
            If Not Me.WriteNetworkHttp() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.MailSend) Then
            If Not Me.WriteNetworkMailSend() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
            If Not Me.WriteNetworkMailReceive() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Slp) Then
            If Not Me.WriteNetworkSlp() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Ldap) Then
            If Not Me.WriteNetworkLdap() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
            If Not Me.WriteNetworkOpenApi() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Filtering) Then
            If Not Me.WriteNetworkFiltering() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Ntp) Then
            If Not Me.WriteNetworkNtp() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.NetWare) Then
            If Not Me.WriteNetworkNetWare() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.AppleTalk) Then
            If Not Me.WriteNetworkAppleTalk() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
            If Not Me.WriteNetworkWindowsNetwork() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
            If Not Me.WriteNetworkTcpSocket() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
            If Not Me.WriteNetworkBonjour() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
            If Not Me.WriteNetworkMailReceiveSmtp() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.Smime) Then
            If Not Me.WriteNetworkSmime() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.WebDav) Then
            If Not Me.WriteNetworkWebDav() Then
                Return False
            End If
        End If

        If Me.isModifiedNetworkSetting(ENetworkKind.WebService) Then
            If Not Me.WriteNetworkWebService() Then
                Return False
            End If
        End If

        ' True is also returned when no kind is flagged as modified and nothing is sent.
        Return True

    End Function

    ''' <summary>
    ''' AppleTalkのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkAppleTalk() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Appletalk As String = CMessageUtility.GetDeviceNetworkSetting_Appletalk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>AppleTalk</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "{2}" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Appletalk)
            'ログ出力
            myLogger.XmlLog("WriteNetworkAppleTalk_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkAppleTalk_Out", appResponse)
            ' m_Response is replaced by this reply, so after WriteNetworkSetting it holds the
            ' reply of the last kind sent.
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkAppleTalk", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkAppleTalk", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception here also writes a failure log entry, so the log shows this kind failed
            ' even without a device reply.
            log("WriteNetworkAppleTalk", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Bonjourのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkBonjour() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Bonjour As String = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>Bonjour</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "{2}" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Bonjour)
            'ログ出力
            myLogger.XmlLog("WriteNetworkBonjour_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkBonjour_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkBonjour", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkBonjour", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception here returns False without writing a failure log entry for Bonjour.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' フィルタリングのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkFiltering() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Filtering As String = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>Filtering</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "<Filtering>{2}</Filtering>" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Filtering)
            'ログ出力
            myLogger.XmlLog("WriteNetworkFiltering_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkFiltering_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkFiltering", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkFiltering", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception here returns False without writing a failure log entry for Filtering.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' FTPクライアントのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkFtpClient() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_FtpClient As String = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>FtpClient</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "{2}" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_FtpClient)
            'ログ出力
            myLogger.XmlLog("WriteNetworkFtpClient_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkFtpClient_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkFtpClient", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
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
    ''' FTPサーバのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkFtpd() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Ftpd As String = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>Ftpd</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "{2}" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Ftpd)
            'ログ出力
            myLogger.XmlLog("WriteNetworkFtpd_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkFtpd_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkFtpd", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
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
    ''' IPPのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkIpp() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Ipp As String = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>Ipp</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "<Ipp>{2}</Ipp>" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Ipp)
            'ログ出力
            myLogger.XmlLog("WriteNetworkIpp_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkIpp_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkIpp", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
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
    ''' HTTPのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkHttp() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Http As String = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>Http</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "<Http>{2}</Http>" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Http)
            'ログ出力
            myLogger.XmlLog("WriteNetworkHttp_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkHttp_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkHttp", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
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

    ''' <summary>
    ''' LDAPのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkLdap() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Ldap As String = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>Ldap</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "<Ldap>{2}</Ldap>" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Ldap)
            'ログ出力
            myLogger.XmlLog("WriteNetworkLdap_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkLdap_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkLdap", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkLdap", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception here also writes a failure log entry for Ldap.
            log("WriteNetworkLdap", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' LPRのネットワーク設定情報を設定します。
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkLpr() As Boolean

        Const TIMEOUT As Integer = 0
        Const TRANSACTIONCODE As Integer = 0

        Try
            'Networkセッティング情報を取得
            Dim DeviceNetworkSetting_Lpr As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            'リクエストXMLを作成する
            Dim appRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                        "<RequestItem>Lpr</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "{2}" & _
                                                    "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, DeviceNetworkSetting_Lpr)
            'ログ出力
            myLogger.XmlLog("WriteNetworkLpr_In", appRequest)

            '応答電文を取得する
            Dim appResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", TRANSACTIONCODE, TIMEOUT, appRequest)
            myLogger.XmlLog("WriteNetworkLpr_Out", appResponse)
            m_Response = appResponse

            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                log("WriteNetworkLpr", True)
            Else
                'NG
                Try
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkLpr", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception here also writes a failure log entry for Lpr.
            log("WriteNetworkLpr", False)
            Return False
        End Try

    End Function

#End Region

End Class
End Namespace
