' Holds the enums and delegates shared by CSdkSequence, plus the VLAN-side authentication steps:
' sending a program-key S/MIME list as a CSV package, reading and writing the AuthDevice permanent
' setting tagged with NetworkType NW2, and reading card and biometric choices out of
' DeviceDataB02VLAN. GetAuthDataVLAN drives the read order: support check, capability, permanent
' authentication, AuthDevice, public user, users, counters, then user auth data chosen by card
' type. Requests go through m_Req with m_AuthKey. Writes carry m_LockKey unless an active-job
' check replaces it. Every reply is kept in m_Response and a negative reply in m_Fault.
' SetAuthCapabilityNW1NW2 sets user limits on both network sides of a device.
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Utility
Imports AppConst = DRADEVIO.bt.psa.v4.Utility.Message
Imports System.IO
Imports System.Collections.Specialized
Imports Microsoft.Win32
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports AppReq = DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DevAdmin = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "---< VARIABLES >--"

        '-----------------------------------------------------

#End Region

#Region "---< ENUM/STRUCT >--"

        ''' <summary>
        ''' Members have no explicit values, so each takes its position from 0 upward (Snmp = 0,
        ''' TcpipGeneral = 1, and so on). Inserting a member in the middle shifts the number of
        ''' every member after it, so new kinds belong at the end.
        ''' </summary>
        Protected Enum ENetworkKind As Integer
            ' (*)プロトコル
            Snmp
            ' ネットワーク共通設定
            TcpipGeneral
            ' LPR設定
            Lpr
            ' RAW PORT設定
            RawPort
            ' IPP設定
            Ipp
            'SalesImplementation-   FTPD設定   - Start
            Ftpd
            'SalesImplementation-   FTPD設定   - End
            ' FTPクライアント設定
            FtpClient
            ' HTTPサーバー設定
            Http
            ' MailSend設定
            MailSend
            ' MailReceive設定
            MailReceive
            ' SLP設定
            Slp
            ' NDS時設定
            Ldap
            ' SSL設定
            Ssl
            'SalesImplementation-   OpenAPI設定   - Start
            OpenApi
            'SalesImplementation-   OpenAPI設定   - End
            'ExternalMarketSpec-006-Start
            Filtering
            'ExternalMarketSpec-006-End

            'ExternalMarketSpec-051-Start
            Ntp
            'ExternalMarketSpec-051-End
            'Add Start 2017/03/06
            WindowsNetwork  'GeneralAuth
            'Add End 2017/03/06
            TcpSocket
            'Add Start 2020/03/16
            Bonjour         'GeneralAuth
            'Add End 2020/03/16
            ' SMTP受信設定
            MailReceiveSmtp
            Smime
            WebDav
            'Auth Improvement Start
            WebService
            SingleSignOn
            'Auth Improvement End

        End Enum

#End Region

#Region "---< BASE FUNCTIONS >--"

        ''' <summary>
        ''' Only NO_ERROR is pinned to 0; every later code is its predecessor plus one, so CONNECT
        ''' is 1 and LOGIN is 2. Reordering or inserting renumbers all later codes. GetAuthDataVLAN
        ''' stores GETAUTH_USER_COUNTER in LastError when the user counter read fails.
        ''' </summary>
        Public Enum ESDKLIBERROR
            ''' <summary>エラーなし</summary>
            NO_ERROR = 0
            ''' <summary>接続失敗</summary>
            CONNECT
            ''' <summary>認証・開始失敗</summary>
            LOGIN
            ''' <summary>ボックスオーナー変更失敗</summary>
            BOX_CHANGE_OWNER
            ''' <summary>サポート機能取得失敗</summary>
            GET_SUPPORTFUNCTION

            ''' <summary>アドレス帳設定の読込みに失敗</summary>
            GETABBR
            GETGROUP
            GETPROGRAM
            ''' <summary>スキャン設定の読込みに失敗</summary>
            GETSCANSETTING
            ''' <summary>ファイル/サムネイル設定の読込みに失敗</summary>
            GETFILESAMP
            ''' <summary>ヘッダーフッター設定の読込みに失敗</summary>
            GETHEADERFOTTER
            GETCONFIG
            ''' <summary>認証情報設定の読込みに失敗</summary>
            GETAUTH
            GETAUTH_CAPA
            ''' <summary>ユーザー設定の読込みに失敗</summary>
            GETAUTH_USER
            GETAUTH_USERAUTHDATA
            GETAUTH_DEVICESETTING
            GETAUTH_USER_COUNTER
            '20090923 追加
            GETAUTH_TRACK
            GETAUTH_TRACK_COUNTER

            '#3770 2011/03/03

            GET_BOX_CONFIG
            GET_DATETIME
            GET_OPTION
            GET_COUNTER_TOTAL
            GET_COUNTER_SIZE
            GET_OPENAPI_VERSION
            GET_OPERATION_LEVEL
            GET_SECURITY
            GET_POWER
            GET_WEEKLYTIMER
            GET_WORKINGDAY
            GET_REFERLICENCESETTING
            GET_NETWORKSETTING
            GET_BOX
            GET_ANDROIDPANEL
            GET_COMMONPAPERHANDLING

            REGIST_ABBR
            REGIST_GROUPABBR
            REGIST_PROGRAMKEY
            REGIST_SCANSETTING

            SET_AUTHSETTING
            SET_AUTHDEVICESETTING
            SET_USERAUTH
            SET_USERAUTH_COUNTER
            SET_USERAUTH_COUNTER_CLEAR
            SET_USERAUTH_DATA
            DELETE_USERAUTH_DATA
            SET_TRACK
            SET_TRACK_COUNTER
            SET_TRACK_COUNTER_CLEAR


            SET_DATETIME
            SET_PERMANENTFAX
            SET_REFERLICENCESETTING

            ''' <summary>機器側の設定値と装置機能情報ファイルの記載が食い違っている</summary>
            DEVICE_CINFIG_CONFLICT
            ''' <summary>アドレス帳設定の削除に失敗</summary>
            DELETE_ABBR
            DELETE_GROUP_ABBR
            DELETE_PROGRAMKEY
            DELETE_USER
            DELETE_TRACK

            CONFLICT_AUTHDATA
            CONFLICT_AUTHSERVER
            ''' <summary>モード切替え失敗</summary>
            CONFLICT_AUTHMODE_CHANGE
            CONFLICT_SECURITY_MODE
            CONFLICT_MARKETAREA

            CHANGE_BOX_OWNER
            CREATE_BOX_PUBLIC
            CREATE_BOX_PRIVATE
            SAVE_BACKUP_ERROR

            ''' <summary>ユーザーキャンセル（操作エラー）</summary>
            USER_CANCEL
            ''' <summary>デバイスロック中</summary>
            DEVICE_LOCK
            ''' <summary> SDKLIBライブラリが非サポートの機器を操作しようとした場合のエラー</summary>
            NOT_SUPPORT_DEVICE
            ''' <summary>ユビキタスプリント設定の読込み失敗</summary>
            GET_UBIQUITOUSPRINTSETTING

            ''' <summary>原因不明</summary>
            UNKNOWN
        End Enum

        Public Enum EUserBoxDeleteOption
            E_Public
            E_Delete
        End Enum


        Protected Enum EAuditLogStatus As Integer
            Full
            NearFull
            Normal
            Unknown
        End Enum

        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

#End Region

#Region "--< PUBLIC FUNCTION: DEVICE CONTROL >--"

#End Region


#Region ".NET Framework 4.反映"
        ''' <summary>
        ''' ProgramKeyAddress/SMimeSetting のPackage登録メソッド
        ''' </summary>
        ''' <param name="SMimeList">[IN] ProgramKeyAddress/SMimeSetting</param>
        ''' <returns>TRUE:成功,FALSE:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteProgramKeySmimeByPackageVLAN(ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, _
                                                      ByVal bActiveJobChk As Boolean) As Boolean

            ' When the device lacks VLAN program-key support, nothing is built or sent and the
            ' caller is told the step succeeded, so a larger write sequence keeps going.
            If Not isSupportProgramKeyVLAN() Then
                Return True
            End If

            ' A Nothing or empty list is also treated as success with no request, so the temporary
            ' file is never created and the file ID is not advanced.
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim reqXml As String
            Dim ackXml As String

            ' BeginNo, Count and bLastData are fixed here and handed unchanged to m_Req.Request,
            ' so every call sends with start 0, count 1000 and the last-data flag set.
            Dim BeginNo As Integer = 0 ' 開始番号
            Dim Count As Integer = 1000 ' 編集数
            Dim bLastData As Boolean = True ' 最終送信データ

            Dim ReqPackageData As New AppConst.CAppReqSetPackageData()
            Dim tmpPackageFile As String
            Dim tmpPkgValue As New Hashtable()
            Dim tmpPkgAll As New Hashtable()

            ' The attachment path is taken before the Try so the Finally block can delete the file
            ' after an acknowledgement, a negative reply or an exception alike.
            tmpPackageFile = getAttachFileName("tmppkgsp0")

            Try
                'Operator情報作成
                ReqPackageData.OperatorInfo.AuthKey = m_AuthKey

                ' With the active-job check the request carries no lock key and asks the device to
                ' check for running jobs instead. Without it, the session's m_LockKey is sent, so
                ' a lock must already be held when bActiveJobChk is False.
                If bActiveJobChk Then
                    ReqPackageData.LockKey = Nothing
                    ReqPackageData.ActiveJobCheck = True
                Else
                    ReqPackageData.LockKey = Me.m_LockKey
                    ReqPackageData.ActiveJobCheck = False
                End If

                ' 設定項目
                ReqPackageData.RequestItem = AppConst.CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                ' ReportInfo
                ReqPackageData.ReportInfo.Enable = AppConst.CReportInfo.EnableEnum.On
                ' The report destination is this object's own address and current callback port,
                ' and the operation is Add with a CSV attachment and the start flag off.
                ReqPackageData.ReportInfo.Address = m_MyAddress
                ReqPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                ReqPackageData.Operation = AppConst.CAppReqSetPackageData.OperationEnum.Add
                ReqPackageData.FileFormat = AppConst.CAppReqSetPackageData.FileFormatEnum.Csv
                ReqPackageData.StartFlag = AppConst.CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is raised before use, so each package request gets a fresh ID. The same
                ' ID keys the S/MIME values stored in m_HashTableFileID after sending, so they can
                ' be looked up later by that ID.
                m_FileID += 1
                ReqPackageData.FileID = m_FileID
                reqXml = CXmlSerializeUtility.GetSerializedXml(ReqPackageData, GetType(AppConst.CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the CSV attachment into tmpPackageFile from the OpenAPI major and minor
                ' version, the product name, the S/MIME list and the existing VLAN program-key
                ' collection, and fills tmpPkgValue. If m_OapVersion is not a Version, DirectCast
                ' throws and the method returns False.
                CMessageUtility.MakeProgramKeySmimePackageDataVLAN(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, _
                                                             DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, _
                                                             m_ProductName, _
                                                             tmpPackageFile, _
                                                             SMimeList, _
                                                             Me.m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection, _
                                                             tmpPkgValue)

                Me.myLogger.XmlLog("WriteProgramKeySmimeByPackageVLAN_In", reqXml)

                ackXml = Me.m_Req.Request("AppReqSetPackageData", BeginNo, Count, reqXml, tmpPackageFile, bLastData)

                Me.myLogger.XmlLog("WriteProgramKeySmimeByPackageVLAN_Out", ackXml)
                m_Response = ackXml

                ' The values are stored under the file ID right after the request returns, whether
                ' the reply is an acknowledgement or not.
                tmpPkgAll.Add("SetSMimeMsg", tmpPkgValue)

                m_HashTableFileID(m_FileID) = tmpPkgAll

                Me.myLogger.log(tmpPackageFile, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                'レスポンス判定
                If CMessageUtility.IsAck(ackXml, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(ackXml, m_MessageNamespace)
                    ' ログ2行出力
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
            Catch e As Exception
                ' Any exception, including a failure to build the attachment, ends in False
                ' without writing a log line here.
                Return False
            Finally
                If File.Exists(tmpPackageFile) Then
                    File.Delete(tmpPackageFile)
                End If
            End Try

            Return True

        End Function

        ''' <summary>
        ''' AuthDevice取得のメソッド（VLANに対応）
        ''' </summary>
        ''' <returns>TRUE:成功,FALSE:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_AuthDeviceVLAN() As Boolean

            ' Reads the VLAN AuthDevice permanent setting with a hand-built XML request carrying
            ' m_AuthKey and NetworkType NW2, and parses the reply into DeviceDataB02VLAN.
            Dim reqXml As String
            Dim ackXml As String
            'V34 #14909
            Dim requestItem As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem><NetworkType>{1}</NetworkType></AppReqGetDevicePermanentSetting>", m_AuthKey, "NW2")

            ' Stays empty unless the device uses card authentication. It is passed to
            ' SetAuthDevice so the parse knows the card type.
            Dim cardType As String = ""

            Dim bingValue As Integer = 0
            Dim UIValue As Integer = 0

            '単純認証モードの場合、何も行わない。
            If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode = Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If

            ' The card type is taken from DeviceAuthMethod and CardType already held in
            ' DeviceDataB02VLAN before this request refreshes them, so it reflects the previous
            ' read.
            If isSupportAuthDeviceCardVLAN() = True Then
                cardType = Me.getCardTypeVLAN()
            End If

            Try

                myLogger.XmlLog("GetDevicePermanentSetting_AuthDeviceVLAN_In", requestItem)
                ackXml = Me.m_Req.Request("AppReqGetDevicePermanentSetting", bingValue, UIValue, requestItem)

                Me.myLogger.XmlLog("GetDevicePermanentSetting_AuthDeviceVLAN_Out", ackXml)
                m_Response = ackXml

                ' SetAuthDevice fills DeviceDataB02VLAN's AuthDeviceSetting from the reply. If it
                ' cannot, the method returns False and GetAuthDataVLAN stops.
                If CMessageUtility.IsAck(ackXml, Me.m_MessageNamespace) Then

                    Me.log("GetAuthDeviceSetting", True)
                    If Not CMessageUtility.SetAuthDevice(ackXml, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, cardType) Then
                        Return False
                    End If

                Else
                    ' A negative reply is logged and kept in m_Fault, but True is returned, so
                    ' GetAuthDataVLAN moves on to the public user setting.
                    m_Fault = CMessageUtility.GetFault(ackXml, m_MessageNamespace)
                    ' ログ2行出力
                    GetOpenApiError()
                    Me.log("GetAuthDeviceSetting", False)
                    Return True
                End If
            Catch ex As Exception
                ' Only an exception during the request or parse yields False here.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' AuthDevice書き込みのメソッド（VLANに対応）
        ''' </summary>
        ''' <returns>TRUE:成功,FALSE:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteDevicePermanentSetting_AuthDeviceVLAN() As Boolean

            ' Sends DeviceDataVLAN's AuthDeviceSetting back to the device with m_LockKey, so the
            ' caller must hold the lock first. The Get method above stores into DeviceDataB02VLAN
            ' instead.
            Dim reqXml As String
            Dim ackXml As String
            Dim ProductName As String

            Dim bingValue As Integer = 0
            Dim UIValue As Integer = 0

            Try

                ' When AuthDataType is None, nothing is sent and True is returned.
                If (m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None) Then
                    Return True
                End If

                ' NetworkType NW2 is inserted by plain text replacement before the closing
                ' AuthDevice tag. If the generated fragment has no exact "</AuthDevice>", the
                ' request goes out without a NetworkType.
                Dim xml As String = CMessageUtility.GetAuthDeviceSettingMessage(Me.m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, Me.m_MessageNamespace)
                'V34 #14909
                xml = xml.Replace("</AuthDevice>", "<NetworkType>NW2</NetworkType></AuthDevice>")

                'V34 #14909
                reqXml = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, xml)

                ' The reply is logged and kept in m_Response before it is judged, so callers can
                ' inspect it even after a failure.
                Me.myLogger.XmlLog("WriteDevicePermanentSetting_AuthDeviceVLAN_In", reqXml)
                ackXml = Me.m_Req.Request("AppReqSetDevicePermanentSetting", bingValue, UIValue, reqXml)

                Me.myLogger.XmlLog("WriteDevicePermanentSetting_AuthDeviceVLAN_Out", ackXml)
                m_Response = ackXml

                'レスポンス判定
                If CMessageUtility.IsAck(ackXml, Me.m_MessageNamespace) Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ackXml, m_MessageNamespace)
                    ' ログ2行出力
                    ' V34 #14909
                    GetOpenApiError()
                    ' After a negative reply, only the exact, case-sensitive description "CardType
                    ' can be only updatable by ConfigFile" is let through as success; any other
                    ' description returns False. If m_Fault has no detail, the resulting exception
                    ' is caught below and also gives False.
                    log("WriteAuthDeviceSetting", False)

                    ' V34 #14909
                    If Not "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                        'V34 #14909
                        'V34 #14909
                        Return False
                    End If

                End If

            Catch e As Exception
                'V34 #14909
                ' ログ出力
                Me.log("WriteAuthDeviceSetting", False)
                ' Exceptions from building or sending the request log a failed write and return
                ' False.
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "--< PRIVATE FUNCTION: DEVICE CONTROL >--"

        ''' <summary>
        ''' 各機器のサポート状況を遷移する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportAuthDeviceCardVLAN() As Boolean

            ' True only when DeviceAuthMethod is exactly "CardAuth" (case-sensitive). Nothing, an
            ' empty string or any other method gives False.
            Dim ret As Boolean

            Dim authMethod As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If (authMethod Is Nothing OrElse "".Equals(authMethod)) Then
                ret = False
            ElseIf (authMethod.Equals("CardAuth")) Then
                ret = True
            Else
                ret = False
            End If

            Return ret

        End Function

        ''' <summary>
        ''' Returns CardAuthSetting.CardType only for "CardAuth". "BiometricAuth", Nothing, empty
        ''' and any other method all return an empty string, so the biometric branch ends the same
        ''' way as the Else branch.
        ''' </summary>
        Protected Function getCardTypeVLAN() As String

            Dim authMethod As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If (authMethod Is Nothing OrElse "".Equals(authMethod)) Then
                Return ""
            ElseIf (authMethod.Equals("BiometricAuth")) Then
                Return ""
            ElseIf (authMethod.Equals("CardAuth")) Then
                Return Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Else
                Return ""
            End If

        End Function

        ''' <summary>
        ''' Get BioAuthType Parameter for TndgBioAuthType From Bio Device TypeVLAN.
        ''' </summary>
        ''' <param name="nSize">result for TndgBioAuthType size</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetBioAuthTypeVLAN(ByRef nSize As Integer) As String
            ' Returns the biometric device type and sets nSize through ByRef. "Au101" gives 376
            ' and "Au102" gives 536. Any other value, including Nothing (VB string "=" treats it
            ' as empty), is reported as "Au101" with 376. For example, "Au103" returns "Au101"
            ' with nSize 376.
            Dim sType As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

            ' Au101: FS-702タイプ
            ' Au102: FT-String タイプ
            If sType = "Au101" Then
                nSize = 376
            ElseIf sType = "Au102" Then
                '' V34 #14641,#14645
                nSize = 536
            Else
                sType = "Au101"
                nSize = 376
            End If
            Return sType

        End Function

        ''' <summary>
        ''' SubGetAuthDataVLAN()から認証関連の情報取得(ユーザ情報)を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAuthDataVLAN() As Boolean
            ' When the detail support read fails, nothing else is fetched and False is returned.
            If Not GetDeviceInfoDetail_SupportVLAN() Then
                Return False
            End If

            ' When VLAN is not enabled, none of the VLAN reads run and the method returns True.
            If m_targetDevice.IsVLANEnable Then
                '認証能力の取得開始
                If Not GetAuthCapabilityVLAN() Then Return False

                ' 機器の固定設定
                If Not GetDevicePermanentSetting_AuthenticationVLAN() Then Return False

                ' A negative reply here still counts as success (see the AuthDevice read above);
                ' only a parse failure or an exception stops the sequence.
                If Not GetDevicePermanentSetting_AuthDeviceVLAN() Then Return False

                ' 共通設定
                If Not GetPublicUserAuthSettingVLAN() Then Return False

                'ユーザー設定・ユーザーカウンター情報を取得
                m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()
                ' The user collection is cleared first, so repeated calls replace the VLAN users
                ' instead of appending duplicates.
                If Not GetUserAuthSettingVLAN() Then
                    Return False
                End If

                If Not GetUserCounterVLAN() Then
                    ' Only this step sets LastError itself; for the other failures the value of
                    ' LastError is left to the called methods.
                    LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    Return False
                End If

                ' card typeによって、各設定項目を取得する
                If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable Then
                    '2カードタイプ機種
                    '>PKI取得無効機種では通常のAPIを呼ぶ
                    If IsPKIModeDev() Then
                        'PKI機は2種類同時取得のAPIは未サポートのため
                    ElseIf Me.m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then

                        ' One package read is made for each enabled card type, and the loop stops
                        ' at the first failure. A PKI-mode device fetches no user auth data in the
                        ' multi-card branch at all.
                        For Each CardType As Device.AdminSetting.Permanent.Parameter.CEnableCardType In Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            If Not GetPackageUserAuthDataForMultipleCardsVLAN(CardType.CardType) Then
                                Return False
                            End If
                        Next
                    Else
                        If Not GetUserAuthDataVLAN() Then Return False
                    End If
                Else
                    ' Single-card devices read the primary card data and then the card type 2
                    ' data, in that order.
                    If Not GetUserAuthDataSelectVLAN() Then Return False

                    If Not GetUserAuthDataSelectForCardType2VLAN() Then Return False
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' UserAuth_->AuthDevice_/AuthDataType取得(VLANに対応)
        ''' </summary>
        ''' <returns>UserAuthData種別項目</returns>
        ''' <remarks></remarks>
        Protected Function GetAuthDataTypeVLAN() As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' Returns the value held from the last AuthDevice read without contacting the device.
            Return Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType

        End Function

        ''' <summary>
        ''' UserAuth_->AuthDevice_/AuthDataCardType2取得(VLANに対応)
        ''' </summary>
        ''' <returns>UserAuthData種別項目</returns>
        ''' <remarks></remarks>
        Protected Function GetAuthDataType2VLAN() As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' Like the primary type, this is the stored card type 2 value from the last read.
            Return Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2

        End Function

        ''' <summary>
        ''' B02はNW設定がちがうので、DevciceDataB02にもAuthCapabilityを登録する。
        ''' </summary>
        ''' <param name="m_DeviceInfo"></param>
        ''' <remarks></remarks>
        Public Sub SetAuthCapabilityNW1NW2(ByVal m_DeviceInfo As DataObjectV74.CDevice)
            'Auth Improvement Start
            'HDDオプションあるので、　モデル別確定する 20140624
            If m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                'Auth Improvement End
                'V71 VLAN #20522 VLAN
                If Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth = m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode Then

                    'UserAuth.AuthSetting.SimpleAuthenticateModeはA,B,C,Dの 場合、VLAN機種User登録数は500とする。
                    If Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        ' With an HDD installed and the VLAN side in UserAuth mode, a non-VLAN
                        ' side in UserAuth or UserAuthAndTrack gets the same 500 limit on both
                        ' sides. All limits are stored as strings. Without an HDD the same
                        ' decision tree repeats below with 50 and 100 in place of 500 and 1000.
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"

                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"

                    ElseIf Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        'UserAuth.AuthSetting.SimpleAuthenticateModeはFの 場合、VLAN機種User登録数は500とする。 500 -1（管理者） 
                        'V71 #20540 MaxEntryは固定値500で問題なし。
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "500"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"
                        'V71 VLAN
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"
                        ' For MiddleServer mode the non-VLAN assigned count is capped. A value
                        ' above 499 becomes 400, so 500 becomes 400 while 300 is kept.
                        ' Convert.ToInt32 gives 0 for Nothing and throws on non-numeric text,
                        ' which is not caught here.
                        If Convert.ToInt32(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser) > (500 - 1) Then
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "400"
                        End If
                        'V71 VLAN
                    Else
                        ' In the two track modes the VLAN side keeps 500 users, and the non-VLAN
                        ' side keeps capacity 500 with none assigned. Any other non-VLAN mode
                        ' gives the VLAN side 1000 and the non-VLAN side zero.
                        If Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "500"
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "500"
                            'V71 VLAN
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                        Else
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "1000"
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "1000"
                            'V71 VLAN
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "0"
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                        End If
                    End If
                Else
                    ' When the VLAN side is not in UserAuth mode it gets no users, and the
                    ' non-VLAN side gets capacity 1000 with 800 assigned.
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "0"
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"

                    'V71 VLAN
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "800"
                    'V71 VLAN
                End If
                'Auth Improvement Start
            Else

                ' This is the no-HDD path. It follows the same branch order as above with smaller
                ' limits.
                If Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth = m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode Then

                    'UserAuth.AuthSetting.SimpleAuthenticateModeはA,B,C,Dの 場合、VLAN機種User登録数は50とする。
                    If Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"

                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"

                    ElseIf Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                        'UserAuth.AuthSetting.SimpleAuthenticateModeはFの 場合、VLAN機種User登録数は50とする。 50 -1（管理者） 
                        'V71 #20540 MaxEntryは固定値50で問題なし。
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "50"
                        m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"
                        'V71 VLAN
                        m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "50"
                        ' The cap uses the smaller limit. A value above 49 becomes 40, so 50
                        ' becomes 40 while 30 is kept.
                        If Convert.ToInt32(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser) > (50 - 1) Then
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "40"
                        End If
                        'V71 VLAN
                    Else
                        'UserAuth.AuthSetting.SimpleAuthenticateModeはBの 場合、VLAN機種User100となる。
                        If Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Or Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
                            ' In the track modes without an HDD, the VLAN side gets 50 and the
                            ' non-VLAN side keeps capacity 50 with none assigned.
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "50"
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "50"
                            'V71 VLAN
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "50"
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                        Else
                            ' Other non-VLAN modes give the VLAN side 100 and zero the non-VLAN
                            ' side.
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "100"
                            m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "100"
                            'V71 VLAN
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "0"
                            m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"
                        End If
                    End If
                Else
                    ' When the VLAN side is not in UserAuth mode it gets zero, and the non-VLAN
                    ' side gets capacity 100 with 80 assigned.
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = "0"
                    m_DeviceInfo.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "0"

                    'V71 VLAN
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "100"
                    m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "80"
                    'V71 VLAN
                End If
            End If
            'Auth Improvement End

        End Sub

#End Region

    End Class


End Namespace
