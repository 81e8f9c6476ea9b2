' Uploads S/MIME program key data as a CSV package, reads and writes the authentication device
' setting, and runs the ordered read of all authentication data, all for the second network
' (requests tagged NetworkType NW2, data held in the VLAN-side device objects). Each request
' method builds an XML request, sends it through m_Req.Request, logs the raw request and reply
' XML, and keeps the reply in m_Response. On a non-ACK reply it parses m_Fault and calls
' GetOpenApiError before logging the failure. State shared with the rest of the class includes
' m_AuthKey and m_LockKey, m_targetDevice for the data, and m_FileID with m_HashTableFileID for
' package bookkeeping. SetAuthCapabilityNW1NW2 splits user-registration limits between the two
' networks from HDD presence and both authentication modes, and the enums give network kinds,
' audit log states and SDK error codes.
Option Explicit On
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Http
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataMarshal.Common
Imports DRADEVIO.OpenAPISDK.BaseLayer.Util
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppData
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Converter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV71.ComSequence


    Partial Public MustInherit Class CSdkSequence

        ''' <summary>扱うデータのネットワーク種類</summary>
        Protected Enum ENetworkKind
            ''' <summary>
            ''' Members take default values counting up from 0 in declaration order, so Snmp is 0
            ''' and TcpipGeneral is 1; inserting a member shifts the value of every member after it.
            ''' </summary>
            Snmp
            TcpipGeneral
            Lpr
            RawPort
            Ipp
            Ftpd
            FtpClient
            Http
            MailSend
            MailReceive
            Slp
            Ldap
            Ssl
            OpenApi
            Filtering
            Ntp
            WindowsNetwork
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime
            WebDav 'CRESP2609 14BTS003 Support WebDAV-C
            WebService 'CRESP4194 15.05.07
            SingleSignOn 'CRESP4194 15.05.07
        End Enum

        'コールバックポート

        'Device情報

        'OpenAPI関連

        'ロガー

        'サポートアプリリスト

#Region "プログレス"

        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)


#End Region


        ''' <summary>
        ''' Returns True without contacting the device when program key support on this network is
        ''' absent or the list is null or empty, so "nothing to send" counts as success. Otherwise
        ''' it returns False on a non-ACK reply or any exception. Once inside Try, the temporary
        ''' attachment file is deleted on every path.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackageVLAN(SMimeList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean

            If isSupportProgramKeyVLAN() = False Then
                Return True
            End If
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then

                'プログラムキーＳmime データがない場合は終了
                Return True
            End If

            Dim sRequest As String
            Dim sResponse As String
            Dim nOpeId As Integer = 0
            ' This call waits up to 1000 ms, while the authentication device calls below pass 0 as
            ' the timeout.
            Dim oTimeOutMs As Integer = 1000      ' Timeout [ms]

            ' Passed with the attachment to m_Req.Request; this package upload always requests
            ' SSL.
            Dim bSslFlag As Boolean = True


            'AppReqSetPackageData用のインスタンスを生成
            Dim appReq As New CAppReqSetPackageData

            'オペレーションされたファイル名
            Dim attachFileName As String = getAttachFileName("tmppkgsp0")

            '処理結果用ファイルID
            Dim rParamVLAN As New Hashtable ' '' Save function result(Parameter)
            ' Receives the parameter table filled while the package file is built, keyed
            ' "SetSMimeMsg", and is then stored under this request's file ID so the result
            ' handling can find it by that ID.
            Dim htVLAN As New Hashtable ' '' Save function result(Object Name and FileID)

            'Createパッケージデータリクエストを作成する
            Try

                '共通パラメータをセットする
                appReq.OperatorInfo.AuthKey = m_AuthKey

                'ジョブ実行制御方式対応
                If bActiveJobChk Then
                    ' With active-job checking, no lock key is sent and the device is asked to
                    ' check running jobs itself; otherwise the lock key held in m_LockKey is
                    ' required.
                    appReq.LockKey = Nothing
                    appReq.ActiveJobCheck = True
                Else
                    appReq.LockKey = m_LockKey
                    appReq.ActiveJobCheck = False
                End If

                ' Marks the package content as S/MIME program key data, matching the CSV file
                ' built by MakeProgramKeySmimePackageDataVLAN.
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

                ' Result reporting is switched on so the device can report the package outcome
                ' back to this host.
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On

                'CRESP4156 15.06.16 移送プロトコル指定可能対応
                appReq.ReportInfo.Address = m_MyAddress
                ' The report goes to m_MyAddress at m_CurrentCallbackPort, so the callback
                ' listener must already be on that port.
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort

                'アプリリクエストにファイルIDをセット
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                ' Entries are added, not replaced, and the file is sent as CSV.
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag Off is sent with every package from this method; the flag's effect on
                ' the device is not visible here.
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' The counter is bumped before use, so each package request gets a new ID. For
                ' example, if the previous value was 4, this request is sent as 5 and its results
                ' are stored under key 5.
                m_FileID = m_FileID + 1
                appReq.FileID = m_FileID

                '指定されたサーバーにリクエストを行う
                'サーバー側に送信するデータ（リクエストデータ）作成
                'PackageData用のリクエストデータを作成する
                sRequest = CXmlSerializeUtility.GetSerializedXml(appReq, appReq.GetType, m_MessageNamespace)

                '選択した全ての端末の分のファイルを作成する。
                CMessageUtility.MakeProgramKeySmimePackageDataVLAN(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, SMimeList, m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection, rParamVLAN)

                'アプリにリクエストを行う
                myLogger.XmlLog("WriteProgramKeySmimeByPackageVLAN_In", sRequest)
                ' The attachment file must already have been written by
                ' MakeProgramKeySmimePackageDataVLAN; it travels with the XML request under the
                ' AppReqSetPackageData operation.
                sResponse = m_Req.Request("AppReqSetPackageData", nOpeId, oTimeOutMs, sRequest, attachFileName, bSslFlag)
                myLogger.XmlLog("WriteProgramKeySmimeByPackageVLAN_Out", sResponse)
                m_Response = sResponse

                ' Registration happens before the ACK check, so a rejected request still leaves an
                ' entry under its file ID.
                htVLAN.Add("SetSMimeMsg", rParamVLAN)
                ' Hashtable indexer assignment replaces any earlier entry with the same file ID
                ' instead of throwing as Add would.
                m_HashTableFileID(m_FileID) = htVLAN

                'ログ作成
                myLogger.log(attachFileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                '応答から成功失敗を判断する
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ' The log text comes from the "ProgramKeySmime" message resource.
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    ' The fault is parsed before GetOpenApiError runs, because that call works
                    ' from the stored m_Fault.
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are swallowed with no log entry, and m_Response may still hold the
                ' last reply received.
                Return False
            Finally
                'Attachmentファイルを削除
                If System.IO.File.Exists(attachFileName) Then
                    ' Deletion runs in Finally so a failed upload leaves no temporary package file
                    ' behind.
                    System.IO.File.Delete(attachFileName)
                End If
            End Try

        End Function

#Region "機能系"

        ''' <summary>
        ''' 認証デバイス設定（ICカードリスト含む）を取得する
        ''' </summary>
        ''' <returns>成否</returns>
        Public Function GetDevicePermanentSetting_AuthDeviceVLAN() As Boolean
            ' The request is built as a literal XML string rather than serialized. NetworkType is
            ' fixed to NW2 so the device answers with the second network's authentication device
            ' setting.
            Dim sRequest As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem><NetworkType>{1}</NetworkType></AppReqGetDevicePermanentSetting>",
                                                  DirectCast(m_AuthKey, Object),
                                                  DirectCast("NW2", Object))

            Dim sResponse As String
            Dim nOpeId As Integer = 0
            ' A timeout of 0 is passed through unchanged to m_Req.Request.
            Dim oTimeOutMs As Integer = 0
            Dim sCardType As String = ""

            '認証タイプがSIMPLE_DISABLEDの場合何も取得せず終了する
            If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                ' When the simple authentication mode is None, no request is made and the existing
                ' AuthDeviceSetting is left as it was.
                Return True
            End If

            ' The card type is looked up only when the current method is exactly "CardAuth";
            ' otherwise SetAuthDevice receives an empty string.
            If isSupportAuthDeviceCardVLAN() Then
                sCardType = getCardTypeVLAN()
            End If

            'アプリにリクエストを行う
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDeviceVLAN_In", sRequest)
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", nOpeId, oTimeOutMs, sRequest)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDeviceVLAN_Out", sResponse)
                m_Response = sResponse

                '応答から成功失敗を判断する
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("GetAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    ' A non-ACK reply is logged but still returns True, so GetAuthDataVLAN carries
                    ' on; the setting is then not parsed and keeps its previous values.
                    Return True
                End If

                '認証デバイス設定のデータ化
                If Not CMessageUtility.SetAuthDevice(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, sCardType) Then
                    ' Only a failure to turn the reply into the AuthDeviceSetting object, or an
                    ' exception, makes this method return False.
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 認証デバイス設定を更新する
        ''' </summary>
        ''' <returns>成否</returns>
        Public Function WriteDevicePermanentSetting_AuthDeviceVLAN() As Boolean

            Dim sResponse As String
            Dim nOpeId As Integer = 0
            Dim oTimeOutMs As Integer = 0

            Try
                ' The value written is read from DeviceDataVLAN, while
                ' GetDevicePermanentSetting_AuthDeviceVLAN fills DeviceDataB02VLAN.
                If m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType Then
                    '認証データタイプが読み取り不能の時は設定値が取得できない。
                    '取得できない値を書き込むとエラーになるため何もせず処理を終了する。
                    Return True
                End If

                ' Produces the AuthDevice element XML; the Replace that follows inserts
                ' NetworkType just before its closing tag, and leaves the text unchanged if that
                ' tag is absent.
                Dim sAuthDevice As String = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)

                'CRESP4194 15.04.23
                sAuthDevice = sAuthDevice.Replace("</AuthDevice>", "<NetworkType>NW2</NetworkType></AuthDevice>")

                ' Unlike the read, this request carries m_LockKey, so the device must already be
                ' locked by this session.
                Dim sRequest As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>",
                                                      DirectCast(m_AuthKey, Object),
                                                      DirectCast(m_LockKey, Object),
                                                      DirectCast(sAuthDevice, Object))


                'アプリにリクエストを行う
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDeviceVLAN_In", sRequest)
                ' A timeout of 0 is passed here as in the read.
                sResponse = m_Req.Request("AppReqSetDevicePermanentSetting", nOpeId, oTimeOutMs, sRequest)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDeviceVLAN_Out", sResponse)
                m_Response = sResponse

                '応答から成功失敗を判断する
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)

                    'CardTypeはコンフィグを使用しないと更新できない機種が存在します。
                    'それらの機種に対してCardTypeを更新する機能は提供していませんが、
                    'それ以外のサポートしている部分は更新可能であるためエラーでも処理を継続し更新を行います。
                    If "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                        'エラーでもContinue
                    Else
                        ' Any other fault fails the write. The check is an exact, case-sensitive
                        ' string match, and a fault without detail or Result throws, which the
                        ' Catch turns into a logged False.
                        Return False
                    End If
                End If

                ' Also reached after the tolerated CardType fault, so the caller sees success even
                ' though that reply was not ACK.
                Return True

            Catch ex As Exception
                ' Unlike the package upload, an exception here is logged as a failed write before
                ' returning False.
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' 機種情報より認証デバイス設定でカード認証をサポートしているかを返す
        ''' </summary>
        ''' <returns>True:サポート False:非サポート</returns>
        Protected Function isSupportAuthDeviceCardVLAN() As Boolean
            ' Returns True only for the exact, case-sensitive value "CardAuth". Null or empty
            ' gives False, and so does "BiometricAuth" or any other text.
            Dim sDeviceAuthMethod As String = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If sDeviceAuthMethod Is Nothing OrElse "".Equals(sDeviceAuthMethod) Then
                Return False
            End If

            '基本
            'Unset_DeviceAuthMethod
            'BiometricAuthDevice
            'CardAuthDevice
            '認証デバイス設定でCRD認証をサポートしていない機種にて”CardType can be only updatable by ConfigFile”
            'とエラー例外が発生している時と同様の処理とするためカード認証を返す。


            If sDeviceAuthMethod.Equals("CardAuth") Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' 認証デバイス設定より現在のカードタイプを返す
        ''' </summary>
        ''' <returns>カードタイプ</returns>
        Protected Function getCardTypeVLAN() As String
            ' Maps the authentication method to a card type. "CardAuth" returns
            ' CardAuthSetting.CardType; null, empty, "BiometricAuth" and any other value return
            ' "".
            Dim sDeviceAuthMethod As String = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If sDeviceAuthMethod Is Nothing OrElse "".Equals(sDeviceAuthMethod) Then
                Return ""
            End If

            If sDeviceAuthMethod.Equals("BiometricAuth") Then
                Return ""
            End If

            If sDeviceAuthMethod.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If

            Return ""
        End Function

        ''' <summary>
        ''' 認証デバイス設定より生体認証タイプを返す
        ''' </summary>
        ''' <returns>生体認証タイプ</returns>
        Protected Function GetBioAuthTypeVLAN(ByRef nSize As Integer) As String
            Dim sDeviceAuthMethod As String

            ' The device type is returned, and the matching size is passed back through nSize.
            ' "Au101" gives 376 and "Au102" gives 536. Any other value, including Nothing, is
            ' replaced by "Au101" with 376, so for example "Au999" returns "Au101" and nSize 376.
            sDeviceAuthMethod = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
            If sDeviceAuthMethod = "Au101" Then
                nSize = 376
            ElseIf sDeviceAuthMethod = "Au102" Then
                nSize = 536
            Else
                'デフォルトExternalAuth3用
                sDeviceAuthMethod = "Au101"
                nSize = 376
            End If

            Return sDeviceAuthMethod
        End Function

        ''' <summary>
        ''' 認証情報を取得する
        ''' </summary>
        ''' <returns>True:成功  False:失敗</returns>
        Protected Function GetAuthDataVLAN() As Boolean

            '機種がAuth情報をサポートしないパターンのユーザリスト取得なので機種取得後に移動しdeviceinfodetail取得後に配置
            If Not GetDeviceInfoDetail_SupportVLAN() Then
                ' Each step below returns False at its first failure, so later steps never run
                ' after an earlier one fails; in this method only the user counter step sets
                ' LastError.
                Return False
            End If

            'VLANが無効の場合は処理しない(スキップ)
            If m_targetDevice.IsVLANEnable Then

                '認証機能をサポートしているとき
                '認証Capability取得
                If Not GetAuthCapabilityVLAN() Then
                    Return False
                End If

                If Not GetDevicePermanentSetting_AuthenticationVLAN() Then
                    Return False
                End If

                '認証デバイス設定
                If Not GetDevicePermanentSetting_AuthDeviceVLAN() Then
                    ' This step fails only on an exception or a parse failure, because a non-ACK
                    ' reply from the device is reported as True.
                    Return False
                End If

                '公開ユーザーを取得
                If Not GetPublicUserAuthSettingVLAN() Then
                    Return False
                End If

                '一度ユーザーリストはクリアする
                m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()

                '非公開ユーザーを取得
                If Not GetUserAuthSettingVLAN() Then
                    ' The user collection is emptied just before this read, so calling the
                    ' sequence again does not pile up users from a previous run.
                    Return False
                End If

                'ユーザーカウンタを取得
                If Not GetUserCounterVLAN() Then
                    ' The user counter failure is the only step here that records a specific SDK
                    ' error code before returning.
                    LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    Return False
                End If

                '個別認証の設定内容を取得
                If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable Then
                    'マルチカード対応

                    'PKIカードの場合
                    If IsPKIModeDev() Then
                        ' In PKI mode the sequence stops here with success, after users and
                        ' counters are read but before any card-based user data.
                        Return True
                    End If


                    'マルチカード対応機種
                    If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                        'マルチカードベースのユーザーデータを取得するAPI
                        For Each enableCardType As CEnableCardType In m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            ' One request is made per enabled card type; for a list of two types
                            ' it makes two calls, and the first failure stops the loop. An empty
                            ' list reads nothing and still succeeds.
                            If Not GetPackageUserAuthDataForMultipleCardsVLAN(enableCardType.CardType) Then
                                Return False
                            End If
                        Next
                    Else
                        'シングルカードベースのユーザーデータを取得するAPI
                        'マルチカード対応機器だが、マルチカードベースのユーザー取得APIにデータの取得ができない機種があるので区別する.
                        'デバイスカウンター
                        If Not GetUserAuthDataVLAN() Then
                            ' Used when the device lacks AppReqGetPackageUserAuthData in
                            ' m_SupportApiList, even though multi-card selection is enabled.
                            Return False
                        End If

                    End If
                Else
                    '個別カード認証
                    'デバイスカウンター
                    If Not GetUserAuthDataSelectVLAN() Then
                        ' In single-card mode both the first card type read and the card type 2
                        ' read run, in that order.
                        Return False
                    End If

                    'カードタイプ2をサポートしている機種のときに取得を行う
                    If Not GetUserAuthDataSelectForCardType2VLAN() Then
                        Return False
                    End If

                End If

            End If

            ' Also returned when VLAN is disabled, in which case none of the authentication reads
            ' took place.
            Return True
        End Function

        ''' <summary>
        ''' 認証データタイプを返す
        ''' </summary>
        ''' <returns>認証データタイプ</returns>
        Protected Function GetAuthDataTypeVLAN() As CAuthDeviceSetting.AuthDataTypeEnum

            Return m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' 認証データタイプ2を返す
        ''' </summary>
        ''' <returns>認証データタイプ2</returns>
        Protected Function GetAuthDataType2VLAN() As CAuthDeviceSetting.AuthDataTypeEnum

            ' Reads the data type kept for the second card type, separate from AuthDataType.
            Return m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        ''' <summary>
        ''' NW1・NW2の認証ユーザー登録上限と割り当てユーザー数を設定する
        ''' </summary>
        ''' <param name="m_DeviceInfo">対象デバイス</param>
        Public Sub SetAuthCapabilityNW1NW2(ByVal m_DeviceInfo As CDevice)
            ' Limits are stored as strings on both the first-network data (DeviceDataB02) and the
            ' second-network data (DeviceDataB02VLAN). With an HDD the values come from 500 or
            ' 1000, and without one from 50 or 100. The branch depends first on whether the second
            ' network uses UserAuth, then on the first network's mode.
            If m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                'HDDあり
                If CAuthSetting.EAuthModeSimple.UserAuth.Equals(m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                    ' Or evaluates both comparisons; when the first network is UserAuth or None,
                    ' both networks get 500 as the limit and as the assigned count.
                    If CAuthSetting.EAuthModeSimple.UserAuth.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or CAuthSetting.EAuthModeSimple.None.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"
                    ElseIf CAuthSetting.EAuthModeSimple.UserAuthAndTrack.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"
                        ' Convert.ToInt32 throws on non-numeric text. For example, an assigned
                        ' count of "520" is above 499 and becomes "400", while "300" is left
                        ' unchanged.
                        If Convert.ToInt32(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser) > 499 Then
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "400"
                        End If
                    ElseIf CAuthSetting.EAuthModeSimple.MiddleServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or CAuthSetting.EAuthModeSimple.MiddleServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        ' For MiddleServer, both sides keep a limit of 500, but the first
                        ' network's assigned user count is set to "0".
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                    Else
                        ' For any other first-network mode, the second network takes the whole
                        ' capacity of 1000 and the first network gets 0.
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "1000"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "1000"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "0"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                    End If
                Else
                    ' When the second network is not in UserAuth mode, it gets no capacity; the
                    ' first network gets a limit of 1000 with 800 assigned.
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "0"
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "800"
                End If
            Else
                'HDDなし
                If CAuthSetting.EAuthModeSimple.UserAuth.Equals(m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                    If CAuthSetting.EAuthModeSimple.UserAuth.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or CAuthSetting.EAuthModeSimple.None.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        ' Without an HDD the same branching applies at one tenth of the HDD
                        ' values.
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"
                    ElseIf CAuthSetting.EAuthModeSimple.UserAuthAndTrack.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "50"
                        ' For example, an assigned count of "60" is above 49 and becomes "40",
                        ' while "30" is left unchanged.
                        If Convert.ToInt32(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser) > 49 Then
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "40"
                        End If
                    ElseIf CAuthSetting.EAuthModeSimple.MiddleServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or CAuthSetting.EAuthModeSimple.MiddleServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                    Else
                        ' For any other first-network mode, the second network takes the whole
                        ' capacity of 100 and the first network gets 0.
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "100"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "100"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "0"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                    End If
                Else
                    ' When the second network is not in UserAuth mode, it gets 0; the first
                    ' network gets a limit of 100 with 80 assigned.
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "0"
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "100"
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "80"
                End If
            End If
        End Sub

#End Region

        Protected Enum EAuditLogStatus
            Full
            NearFull
            Normal
            Unknown
        End Enum

        ''' <summary>
        ''' NO_ERROR is fixed at 0 and each later member counts up by one in declaration order, so
        ''' CONNECT is 1 and LOGIN is 2. Adding a member in the middle renumbers everything after
        ''' it, which matters wherever these values are stored or compared as numbers.
        ''' </summary>
        Public Enum ESDKLIBERROR

            NO_ERROR = 0    'SdkLib正常終了

            'Connect
            CONNECT         'Connect失敗

            'Login
            LOGIN           'Login失敗

            BOX_CHANGE_OWNER    'ボックスオーナー編集

            'Device Info
            GET_SUPPORTFUNCTION 'サポートファンクション取得失敗

            'Copy setting
            GETABBR         'アドレス帳取得失敗
            GETGROUP        'グループ取得失敗
            GETPROGRAM      'プログラムキー取得失敗
            GETSCANSETTING  'スキャン設定取得失敗
            GETFILESAMP     'ファイル送信サンプル取得失敗
            GETHEADERFOTTER 'ヘッダフッダ取得失敗

            'Config
            GETCONFIG       'コンフィグデータ取得失敗

            'Auth
            GETAUTH         '認証情報取得失敗
            GETAUTH_CAPA    '認証Capabilty情報取得失敗
            GETAUTH_USER    'ユーザー情報取得失敗
            GETAUTH_USERAUTHDATA    '非公開ユーザー認証データ取得失敗
            GETAUTH_DEVICESETTING   '認証デバイス設定取得失敗
            GETAUTH_USER_COUNTER     'ユーザーカウンテ取得失敗

            'Track
            GETAUTH_TRACK           'トラッキング情報取得失敗
            GETAUTH_TRACK_COUNTER   'トラッキングカウンタ取得失敗

            'Options
            GET_BOX_CONFIG  'ユーザーボックス取得失敗
            GET_DATETIME    '現在時刻取得失敗
            GET_OPTION      'オプション情報取得失敗
            GET_COUNTER_TOTAL   '累計カウンタ取得失敗
            GET_COUNTER_SIZE    '総数カウンタ取得失敗
            GET_OPENAPI_VERSION     'OpenAPIバージョン取得失敗
            GET_OPERATION_LEVEL '動作レベル設定取得失敗
            GET_SECURITY    'セキュリティ設定取得失敗
            GET_POWER       '節電設定取得失敗
            GET_WEEKLYTIMER '週間タイマー取得失敗
            GET_WORKINGDAY  '稼働日設定取得失敗
            GET_REFERLICENCESETTING '外部サービス設定取得失敗
            GET_NETWORKSETTING '(一般)ネットワーク設定
            GET_BOX         '(一般)ボックス 
            GET_ANDROIDPANEL  '(一般) アンドロイドパネル
            GET_COMMONPAPERHANDLING  '(一般) 用紙共通設定

            'Regist
            REGIST_ABBR     '登録ファイルにアドレス帳名(空)指定
            REGIST_GROUPABBR  'グループアドレス帳よりアドレス帳名が抜けている場合
            REGIST_PROGRAMKEY 'プログラムキーよりアドレス帳No.が抜けている場合
            REGIST_SCANSETTING  'スキャン設定にファイル送信サンプルが存在しない場合

            'Set
            SET_AUTHSETTING         '認証情報設定失敗
            SET_AUTHDEVICESETTING   '認証デバイス設定失敗
            SET_USERAUTH            'ユーザー情報設定失敗
            SET_USERAUTH_COUNTER    'カウンタ情報設定失敗
            SET_USERAUTH_COUNTER_CLEAR 'カウンタクリア失敗
            SET_USERAUTH_DATA       'ユーザー認証情報設定失敗
            DELETE_USERAUTH_DATA    'ユーザー認証データ削除失敗
            SET_TRACK               'トラッキング情報設定失敗
            SET_TRACK_COUNTER       'トラッキングカウンタ設定失敗
            SET_TRACK_COUNTER_CLEAR 'トラッキングカウンタクリア失敗
            SET_DATETIME            '日時設定失敗 
            SET_PERMANENTFAX        '常に送信
            SET_REFERLICENCESETTING '外部サービス設定失敗

            'DeviceCinfigConflict
            DEVICE_CINFIG_CONFLICT  '機器情報競合

            'DeleteEtc
            DELETE_ABBR             'SDK読み込み済みアドレス帳削除
            DELETE_GROUP_ABBR       'SDK読み込み済みグループアドレス帳削除
            DELETE_PROGRAMKEY       'SDK読み込み済みプログラムキー削除
            DELETE_USER             'SDK読み込み済みユーザー削除
            DELETE_TRACK            '予約印刷データ削除(後で読み込むデータに存在しない場合)

            'Lock
            CONFLICT_AUTHDATA       '認証アイテム不一致
            CONFLICT_AUTHSERVER     '認証サーバー不一致
            CONFLICT_AUTHMODE_CHANGE '認証方式制限付き変更
            CONFLICT_SECURITY_MODE  'OSセキュリティモード制限付き変更
            CONFLICT_MARKETAREA     '仕向地不一致

            CHANGE_BOX_OWNER        'ボックスオーナー変更チェック
            CREATE_BOX_PUBLIC       '公開ボックス新規作成チェック
            CREATE_BOX_PRIVATE      '個人ボックス新規作成チェック
            SAVE_BACKUP_ERROR       '移送用バックアップデータ保存失敗

            USER_CANCEL             'ユーザーによるキャンセル
            DEVICE_LOCK             'デバイスがロック中
            NOT_SUPPORT_DEVICE      '未サポート機種

            GET_UBIQUITOUSPRINTSETTING     'ユビキタスプリント設定取得失敗

            ''' <summary>
            ''' UNKNOWN is the last member and so has the highest value.
            ''' </summary>
            UNKNOWN                 '不明なエラー
        End Enum

        ''' <summary>
        ''' With no access modifier, this enum nested in a class is Public by the Visual Basic
        ''' default; E_Public is 0 and E_Delete is 1.
        ''' </summary>
        Enum EUserBoxDeleteOption
            E_Public
            E_Delete
        End Enum

    End Class
End Namespace
