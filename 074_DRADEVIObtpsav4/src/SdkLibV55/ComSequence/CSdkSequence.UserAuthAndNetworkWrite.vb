' Sends two kinds of write request to a device and turns each reply into a True or False result.
' RegistUserAuthSetting sends one AppReqSetUserAuthSetting request per user. WriteNetworkSetting
' runs a fixed sequence of per-area writers, each of which sends one AppReqSetDeviceInfoDetail
' request. All requests go through m_Req.Request and carry the shared m_AuthKey and m_LockKey.
' Every writer stores the raw reply in m_Response before checking it for ACK. On a NACK, each
' writer reads the fault into m_Fault and calls GetOpenApiError, so the last failed call leaves
' its error data on the instance for the caller.
Imports System.Net.NetworkInformation
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppObject
Imports DRADEVIO.OpenAPISDK.Util.DirectoryOperator
Imports DRADEVIO.OpenAPISDK.Util.Encryption
Imports DRADEVIO.OpenAPISDK.Util.Logging

Imports DRADEVIO.bt.psa.v4.DataConvertV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box
Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.SocketPluginLibrary
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.CConvert
Imports DRADEVIO.bt.psa.v4.Utility.IDCheck
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger

Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region " Property "

#End Region


#Region " Method "

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title: ユーザー登録、変更、一括削除、ドメインコントローラー項目設定
    '''     Content: ユーザーの追加、変更、一括削除、ドメインコントローラー項目を設定するユーザー認証登録処理を行う
    ''' </summary>
    ''' <param name="_UserInfoCollection">対象ユーザーの情報</param>
    ''' <param name="_AuthMode">ユーザー認証方式(ドメインコントローラーレジストに渡す)</param>
    ''' <returns>正常終了:True、異常終了:False</returns>
    ''' -----------------------------------------------------------------------------------
    Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthMode) As Boolean

        '特定ユーザー認証以外の場合は何もせずに処理終了
        If isSupportUser() = False Then
            ' When the current authentication mode is not a supported user mode, there is nothing
            ' to register, so the caller gets success rather than failure and can continue its own
            ' sequence.
            Return True
        End If

        ' A missing collection is treated like an empty one: no request is sent and the result is
        ' success.
        If _UserInfoCollection Is Nothing Then
            Return True
        ElseIf _UserInfoCollection.Count = 0 Then
            Return True
        End If

        ' bResult is declared but the result of this method is carried in tbr.
        Dim bResult As Boolean                          ' メソッド実行結果
        Dim strReqMsg As String                               ' 送信メッセージ格納用
        Dim iReqMsg As Integer = 0

        ' The wait settings differ from the network writers: 1000 tries here against 0 there, with
        ' the same initial wait of 0 passed to m_Req.Request.
        Dim iMaxTry As Integer = 1000
        Dim sErrorMessage As String

        ' IsCreate and IsOverwrite are set again for every user inside the loop, so one user's
        ' mode never carries over to the next.
        Dim IsCreate As Boolean = False

        Dim IsOverwrite As Boolean = True

        ' Counts the users the device acknowledged; only the ACK branch increments it.
        Dim bCreateCnt As Integer = 0                   'Create成功カウント

        ' Prefix of the progress text raised through NowExcutingStatus; the per-user counter and
        ' RegistCount are appended to it.
        Dim MessageHead As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")

        Dim RegistCount As String

        Dim UserInfo As CUserInfo

        Dim tbr As Boolean

        Dim strMessage As String

        ' The fixed denominator of the progress text, built once from the collection size. For 10
        ' users it is "/10", and the third user reports MessageHead & "3/10".
        RegistCount = "/" & CStr(_UserInfoCollection.Count)

        Try

            ' Users are sent strictly one at a time in collection order, and each user's reply is
            ' handled before the next request is built.
            For ii As Integer = 0 To _UserInfoCollection.Count - 1
                UserInfo = _UserInfoCollection.Item(ii)

                ' 現状の採番方式ではAuthNoをDeviceの最大値にするため
                ' 表示名称からIsCreateの判断は不可能であるため、IDの
                ' 整合性にてIsCreateを設定する方針にする。(AuthNo="0"で新規登録)
                If Not (isGoodId(UserInfo.AuthUserSetting.AuthNo)) Then
                    ' An AuthNo that fails isGoodId marks a new user. The request asks the device
                    ' to number it automatically (Auto true) and not to overwrite (OverWrite
                    ' false).
                    IsCreate = True
                    IsOverwrite = False
                    ' The invalid AuthNo is replaced by "0" before the message is built, so the
                    ' request carries "0" for a new registration instead of the rejected value.
                    UserInfo.AuthUserSetting.AuthNo = "0"
                Else
                    ' A valid AuthNo means an existing entry, so the request asks for overwrite
                    ' with no automatic numbering.
                    IsCreate = False
                    IsOverwrite = True
                End If

                ' Raised before the request is sent. The number shown is one-based, so index 0
                ' reports as 1.
                RaiseEvent NowExcutingStatus(MessageHead & CStr(ii + 1) & RegistCount)

                ' Builds the user's XML body from AuthUserSetting and m_MessageNamespace. Whether
                ' track data is included and whether the password is dropped depend on
                ' isSupportUserAuthAndTrack and on IsDeletePassword for the given _AuthMode.
                strMessage = CMessageUtility.GetAuthUserSettingMessage(UserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                ' The Boolean flags are lowercased to "true" or "false" to match the XML text the
                ' device expects; the per-user body from strMessage is placed after the LockKey
                ' element.
                strReqMsg = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                          m_AuthKey, IsCreate.ToString.ToLower, IsOverwrite.ToString.ToLower, m_LockKey, strMessage)

                ' XMLログ出力
                myLogger.XmlLog("RegistUserAuthSetting_In", strReqMsg)

                ' Despite its name, sErrorMessage holds the whole reply text, ACK or NACK, and
                ' everything after this line reads it.
                sErrorMessage = m_Req.Request("AppReqSetUserAuthSetting", iReqMsg, iMaxTry, strReqMsg)

                ' XMLログ出力
                myLogger.XmlLog("RegistUserAuthSetting_Out", sErrorMessage)

                ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
                m_Response = sErrorMessage
                '<<<<<<<<<<<<<<<<<<<<

                ' ACK/NACK判定
                If CMessageUtility.IsAck(sErrorMessage, m_MessageNamespace) Then
                    ' ACKの場合
                    bCreateCnt = bCreateCnt + 1
                    ' On ACK, the number the device assigned or kept is read from the reply and
                    ' written back into the collection item. A user sent with "0" therefore leaves
                    ' with its real AuthNo.
                    _UserInfoCollection.Item(ii).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(sErrorMessage, m_MessageNamespace)
                    ' Logs success under the user's name, so each user gets one success or failure
                    ' entry.
                    log("RegistUserAuthSetting", True, UserInfo.AuthUserSetting.UserName)
                Else
                    ' NACKの場合
                    Try
                        ' メッセージを取得する
                        ' エラーコードとError Detailsを格納
                        m_Fault = CMessageUtility.GetFault(sErrorMessage, m_MessageNamespace)
                        ' エラー処理（一括取得）必要に応じて改修のこと
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim iErrorCode As String = ""
                    If Not m_Fault Is Nothing Then
                        iErrorCode = m_Fault.detail.Result.ErrorDetails
                    End If

                    ' If GetFault throws, the empty Catch above keeps whatever m_Fault held
                    ' before. The failure is still logged for this user either way.
                    log("RegistUserAuthSetting", False, UserInfo.AuthUserSetting.UserName)
                    ' The first NACK ends the whole run: Exit Try leaves both the loop and the
                    ' Try, so tbr = True below is skipped. Later users are not sent, while earlier
                    ' users stay registered on the device with their new AuthNo values already in
                    ' the collection.
                    tbr = False
                    Exit Try
                End If

            Next
            ' Reached only when every user in the collection was acknowledged.
            tbr = True

        Catch ex As Exception
            ' Any exception, such as a failure while building the message or sending the request,
            ' turns into a plain False; users already acknowledged stay written.
            tbr = False

        Finally

        End Try

        ' True means every user was acknowledged or there was nothing to do. False means a NACK or
        ' an exception stopped the run part way through.
        Return tbr

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title: ネットワーク設定定保存処理(管理者設定から取得した情報を各デバイスに保存)
    '''     Content: ネットワーク設定定保存処理(管理者設定から取得した情報を各デバイスに保存)
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' -----------------------------------------------------------------------------------
    Protected Function WriteNetworkSetting() As Boolean

        ' スノーマン以降（Snmp,TcpipGeneral, Lpr, RawPort, Ipp, Ftpd, FtpClient, Http, MailSend）
        If isModifiedNetworkSetting(ENetworkKind.Snmp) Then

            ' Each area is written only when isModifiedNetworkSetting reports it changed. Areas
            ' are tried in the fixed order of this method, and the first failure returns False at
            ' once, so later areas are not written at all.
            If (WriteNetworkSnmpSetting() = False) Then
                Return False
            End If
        End If

        ' デュワー以降（TcpipGeneral, Lpr, RawPort, Ipp, Ftpd, FtpClient, Http, MailSend, MailReceive）
        If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then

            ' TcpipGeneral is written after Snmp and before the protocol-specific areas that
            ' follow it.
            If (WriteNetworkTcpipGeneralSequence() = False) Then
                Return False
            End If
        End If

        ' An unmodified area is skipped silently and counts as success for the sequence.
        If isModifiedNetworkSetting(ENetworkKind.Lpr) Then

            If (WriteNetworkLpr() = False) Then
                Return False
            End If
        End If

        ' Same pattern as the other areas: a False from the writer stops the rest of the sequence.
        If isModifiedNetworkSetting(ENetworkKind.RawPort) Then

            If (WriteNetworkRawPort() = False) Then
                Return False
            End If
        End If

        ' Same pattern: Ipp runs only when modified, and its failure ends the sequence.
        If isModifiedNetworkSetting(ENetworkKind.Ipp) Then

            If (WriteNetworkIpp() = False) Then
                Return False
            End If
        End If

        ' WriteNetworkFtpd itself returns True without sending when the device security level is
        ' high, so the sequence continues in that case.
        If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then

            If (WriteNetworkFtpd() = False) Then
                Return False
            End If
        End If

        ' Same pattern: FtpClient runs only when modified, and its failure ends the sequence.
        If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then

            If (WriteNetworkFtpClient() = False) Then
                Return False
            End If
        End If

        ' Same pattern: Http runs only when modified, and its failure ends the sequence.
        If isModifiedNetworkSetting(ENetworkKind.Http) Then

            If (WriteNetworkHttp() = False) Then
                Return False
            End If
        End If

        ' Same pattern: MailSend runs only when modified, and its failure ends the sequence.
        If isModifiedNetworkSetting(ENetworkKind.MailSend) Then

            If (WriteNetworkMailSend() = False) Then
                Return False
            End If
        End If

        ' The MailReceive area has an extra step that can create a box on the device before its
        ' settings are written.
        If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then

            ' 強制出力ボックス设置があるかつ強制出力ボックス番号が設定されないかつボックス名称があります場合
            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = True AndAlso (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 And m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0) Then
                ' A public box is created first only when the compulsory box is enabled, has no
                ' designation number and has a non-empty name. For example, IsEnable True, number
                ' "" and a non-empty name takes this path, while any non-empty number skips it and
                ' writes MailReceive directly.
                Dim Box As New CBoxInfo
                Dim BoxList As New CUserBoxList
                'Boxオブジェクト作成
                Box.ComInf.BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                ' Only the box name and the format conversion flag are copied into the new box
                ' object; other box fields are left as CBoxInfo creates them.
                Box.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                'BoxListへ追加
                BoxList.Add(Box)
                ' The box is created through a one-item list, passing the empty designation number
                ' from the settings.
                If (CreatePublicBox(BoxList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) = False) Then
                    ' A box creation failure is reported through LastError with a box-specific
                    ' code, and MailReceive itself is then never written.
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If

            End If

            ' Runs whether or not a box was created, as long as box creation did not fail.
            If (WriteNetworkMailReceive() = False) Then
                Return False
            End If

        End If

        ' ADD START 2010/01/18  [Slp,Ldap,OpenApi,Filtering]を追加
        If isModifiedNetworkSetting(ENetworkKind.Slp) Then

            ' Same pattern: Slp runs only when modified, and its failure ends the sequence.
            If (WriteNetworkSlp() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.Ldap) Then

            ' Same pattern: Ldap runs only when modified, and its failure ends the sequence.
            If (WriteNetworkLdap() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then

            ' Same pattern: OpenApi runs only when modified, and its failure ends the sequence.
            If (WriteNetworkOpenApi() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.Filtering) Then

            ' Same pattern: Filtering runs only when modified, and its failure ends the sequence.
            If (WriteNetworkFiltering() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.Ntp) Then

            ' Same pattern: Ntp runs only when modified, and its failure ends the sequence.
            If (WriteNetworkNtp() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.NetWare) Then

            ' Same pattern: NetWare runs only when modified, and its failure ends the sequence.
            If (WriteNetworkNetWare() = False) Then
                Return False
            End If
        End If


        If isModifiedNetworkSetting(ENetworkKind.AppleTalk) Then

            ' Same pattern: AppleTalk runs only when modified, and its failure ends the sequence.
            If (WriteNetworkAppleTalk() = False) Then
                Return False
            End If
        End If


        If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then

            ' Same pattern: WindowsNetwork runs only when modified, and its failure ends the
            ' sequence.
            If (WriteNetworkWindowsNetwork() = False) Then
                Return False
            End If
        End If


        If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then

            ' Same pattern: TcpSocket runs only when modified, and its failure ends the sequence.
            If (WriteNetworkTcpSocket() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then

            ' Same pattern: Bonjour runs only when modified, and its failure ends the sequence.
            If (WriteNetworkBonjour() = False) Then
                Return False
            End If
        End If
        ' ADD End   2010/01/18

        ' ADD START 2010/09/01  [MailReceiveSmtp,Smime,WebDav,WebService,SingleSignOn]を追加
        If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then

            ' Same pattern: MailReceiveSmtp is written separately from the MailReceive area
            ' handled above.
            If (WriteNetworkMailReceiveSmtp() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.Smime) Then

            ' Same pattern: Smime runs only when modified, and its failure ends the sequence.
            If (WriteNetworkSmime() = False) Then
                Return False
            End If
        End If


        If isModifiedNetworkSetting(ENetworkKind.WebDav) Then

            ' Same pattern: WebDav runs only when modified, and its failure ends the sequence.
            If (WriteNetworkWebDav() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.WebService) Then

            ' Same pattern: WebService runs only when modified, and its failure ends the sequence.
            If (WriteNetworkWebService() = False) Then
                Return False
            End If
        End If

        If isModifiedNetworkSetting(ENetworkKind.SingleSignOn) Then

            ' The ENetworkKind value is SingleSignOn, but the writer called is
            ' WriteNetworkSingleSignOnService.
            If (WriteNetworkSingleSignOnService() = False) Then
                Return False
            End If
        End If
        ' ADD End   2010/09/01  

        Return True

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title: ネットワークＡｐｐｌｅＴａｌｋ設定設定
    '''     Content: ネットワークＡｐｐｌｅＴａｌｋ設定設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/01/18  追加  [WriteNetworkAppleTalk]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkAppleTalk() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' With both values 0, this call waits and retries differently from the 1000-try user
        ' registration; the network writers all pass these same values.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        Try
            ' The AppleTalk body is built from the whole NetworkSetting object of the target
            ' device; the builder picks out the AppleTalk part.
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Appletalk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' The builder's output goes in directly after LockKey without an extra AppleTalk
            ' wrapper element. In contrast, Filtering, Ipp, Http, Ldap and MailReceive wrap their
            ' body in an element of their own name.
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkAppleTalk_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkAppleTalk_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' Reached only on ACK, and the method then returns True after the branch.
                log("WriteNetworkAppleTalk", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkAppleTalk", False)
                ' On NACK, m_Response already holds the reply, and m_Fault holds the parsed fault
                ' unless parsing threw.
                Return False
            End If

            ' Reached only after an ACK.
            Return True
        Catch ex As Exception
            ' This writer logs a failure when an exception occurs. Bonjour, Filtering, FtpClient,
            ' Ftpd, Ipp and Http return False on an exception without a log entry.
            log("WriteNetworkAppleTalk", False)
        End Try

        ' Reached only through the Catch, so any exception while building, sending or checking
        ' gives False.
        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title: ネットワークBonjour設定
    '''     Content: ネットワークBonjour設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/01/18  追加  [WriteNetworkBonjour]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkBonjour() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        Try
            ' Builds the Bonjour part from the device's NetworkSetting.
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' Like AppleTalk, the body is inserted without a wrapper element.
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkBonjour_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkBonjour_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkBonjour", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkBonjour", False)
                ' Returning False here makes WriteNetworkSetting stop before MailReceiveSmtp and
                ' the areas after it.
                Return False
            End If

            ' Reached only after an ACK.
            Return True
        Catch ex As Exception
        End Try

        ' An exception reaches this line without any log entry.
        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title: ネットワークFiltering設定
    '''     Content: ネットワークFiltering設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/01/18  追加  [WriteNetworkFiltering]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkFiltering() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        Try
            ' The builder returns only the inner content; the Filtering element is added by the
            ' format string below.
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' Wraps the body as <Filtering>…</Filtering>, unlike AppleTalk, Bonjour, FtpClient,
            ' Ftpd and Lpr, whose builders' output is inserted directly.
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkFiltering_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkFiltering_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkFiltering", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkFiltering", False)
                ' A NACK here stops WriteNetworkSetting before Ntp and the areas after it.
                Return False
            End If

            Return True
        Catch ex As Exception
        End Try

        ' Exceptions end here silently with False.
        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title: ネットワーク FtpClient設定保存処理
    '''     Content: ネットワーク FtpClient設定保存処理
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2011/02/04  追加  [WriteNetworkFtpClient]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkFtpClient() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        ' Receives the full reply text; it is also copied to m_Response.
        Dim sResSequence As String

        ' Any exception inside this Try is caught and gives False, with no log entry.
        Try

            ' FtpClient設定メッセージ生成
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            '問い合わせ電文作成
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkFtpClient_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkFtpClient_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkFtpClient", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkFtpClient", False)
                ' A NACK here stops WriteNetworkSetting before Http and the areas after it.
                Return False
            End If

            Return True
        Catch ex As Exception
        End Try

        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title:ネットワークFtpd設定
    '''     Content: ネットワークFtpd設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/01/18  追加  [WriteNetworkFtpd]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkFtpd() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        Try

            ' When the device security level is high, the Ftpd settings are not sent at all; this
            ' check runs before any message is built.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() Then
                ' Skipping counts as success, so WriteNetworkSetting goes on to FtpClient.
                ' m_Response and m_Fault are left unchanged in this case.
                Return True
            End If

            ' Ftpd設定メッセージ生成
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            '問い合わせ電文作成
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkFtpd_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkFtpd_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkFtpd", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkFtpd", False)
                ' A NACK here stops WriteNetworkSetting before FtpClient and the areas after it.
                Return False
            End If

            Return True
        Catch ex As Exception
        End Try

        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title:ネットワークIPP設定設定
    '''     Content: ネットワークIPP設定設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2011/02/04  追加  [WriteNetworkIpp]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkIpp() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        ' Any exception inside this Try gives False, with no log entry.
        Try

            ' Ipp設定メッセージ生成
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            '問い合わせ電文作成
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkIpp_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkIpp_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkIpp", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkIpp", False)
                ' A NACK here stops WriteNetworkSetting before Ftpd and the areas after it.
                Return False
            End If

            Return True
        Catch ex As Exception
        End Try

        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title:ネットワークHTTP設定
    '''     Content: ネットワークHTTP設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/01/18  追加  [WriteNetworkHttp]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkHttp() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        Try
            ' The builder returns only the inner content; the Http element is added by the format
            ' string below.
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' Wraps the body as <Http>…</Http> inside the request.
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkHttp_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkHttp_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkHttp", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkHttp", False)
                ' A NACK here stops WriteNetworkSetting before MailSend and the areas after it.
                Return False
            End If

            Return True
        Catch ex As Exception
        End Try

        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title:ネットワークLDAP設定
    '''     Content: ネットワークLDAP設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/01/18  追加  [WriteNetworkLdap]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkLdap() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        Try
            ' The builder returns only the inner content; the Ldap element is added by the format
            ' string below.
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' Wraps the body as <Ldap>…</Ldap> inside the request.
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkLdap_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkLdap_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkLdap", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkLdap", False)
                ' A NACK here stops WriteNetworkSetting before OpenApi and the areas after it.
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Unlike most network writers, an exception here is logged as a failure before False
            ' is returned.
            log("WriteNetworkLdap", False)
        End Try

        Return False

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title: ネットワークLpr設定保存処理
    '''     Content: ネットワークLpr設定保存処理
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/02/04  追加  [WriteNetworkLpr]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkLpr() As Boolean

        ' 2010/02/04 Lpr設定対応
        ' -----------------------------------------------------------------------------------------------
        ' -- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        ' Any exception inside this Try is logged as a failure and gives False.
        Try
            ' Lpr設定メッセージ生成
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            '問い合わせ電文作成
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkLpr_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkLpr_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkLpr", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkLpr", False)
                ' A NACK here stops WriteNetworkSetting before RawPort and the areas after it.
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Logs the exception path under the same name as a NACK, so the log does not tell the
            ' two apart.
            log("WriteNetworkLpr", False)
        End Try

        Return False

    End Function


    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    '''     Title:ネットワーク MailReceive設定
    '''     Content: ネットワーク MailReceive設定
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <history> 2010/02/04  追加  [WriteNetworkMailReceive]</history>
    ''' -----------------------------------------------------------------------------------
    Public Function WriteNetworkMailReceive() As Boolean

        '-- パラメータ定義
        Dim iReqMsg As Integer = 0          '初回問い合わせ時間(ms)
        ' Same request settings as the other network writers.
        Dim iMaxTry As Integer = 0          '最大問い合わせ中チェック(times)

        Dim bResult As Boolean
        Dim sResSequence As String

        ' Called by WriteNetworkSetting after any compulsory box creation, so the settings sent
        ' may name a box that was created just before.
        Try
            ' MailReceive設定メッセージ生成
            Dim sSetMessage As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            '問い合わせ電文作成
            Dim strReqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><MailReceive>{2}</MailReceive></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sSetMessage)

            ' XMLログ出力
            myLogger.XmlLog("WriteNetworkMailReceive_In", strReqMsg)

            '問い合わせ
            sResSequence = m_Req.Request("AppReqSetDeviceInfoDetail", iReqMsg, iMaxTry, strReqMsg)

            'XMLログ出力
            myLogger.XmlLog("WriteNetworkMailReceive_Out", sResSequence)

            ' 2011.11.02 Upd TCPソケットのステータス通知対応：ステータス発行用にResponseを保持する>>>>>>>>>>
            m_Response = sResSequence
            '<<<<<<<<<<<<<<<<<<<<

            ' 結果を取得（NACKの場合Log出力）
            If CMessageUtility.IsAck(sResSequence, m_MessageNamespace) Then
                ' An ACK leads to the True return after the branch.
                log("WriteNetworkMailReceive", True)
            Else
                ' NACKの場合
                Try
                    ' メッセージを取得する
                    ' エラーコードとError Detailsを格納
                    m_Fault = CMessageUtility.GetFault(sResSequence, m_MessageNamespace)
                    ' エラー処理（一括取得）必要に応じて改修のこと
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkMailReceive", False)
                ' A NACK here stops WriteNetworkSetting before Slp and the areas after it; a box
                ' created just before stays on the device.
                Return False
            End If

            Return True
        Catch ex As Exception
            ' An exception is logged as a failure under the same name as a NACK.
            log("WriteNetworkMailReceive", False)
        End Try

        ' Reached only through the Catch, so False here always follows a logged exception.
        Return False


    End Function

#End Region


End Class
End Namespace
