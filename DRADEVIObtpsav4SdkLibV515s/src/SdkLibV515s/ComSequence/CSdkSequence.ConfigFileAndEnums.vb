' Adds shared enums and delegates to the sequence class, along with several device operations that
' all follow one request pattern. Each operation builds a request carrying m_AuthKey and sends it
' through m_Req.Request, then logs both XML strings and keeps the raw reply in m_Response. On a
' non-ACK reply it parses m_Fault and calls GetOpenApiError. CreateUserPrivateBoxByPackage sends a
' CSV attachment and stores a name table under the new file ID in m_HashTableFileID. GetConfigFile
' downloads and decrypts a card-auth configuration file into the card attribute settings.
' WriteNetworkTcpipGeneralSequence picks the order of two network writes from the IPsec state.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.MarketArea
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.TrackingInfo
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Exceptions
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports System.Globalization.DateTimeStyles
Imports DRADEVIO.OpenAPISDK.V381.DataAccessLayer.DataModels
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Option

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

        Public Enum EUserBoxDeleteOption
            E_Public
            E_Delete
        End Enum

        ''' <summary>
        ''' Every member has an explicit value, running without gaps from NO_ERROR = 0 to UNKNOWN =
        ''' 69. The banner comments split outright failures (1–56) from warning-style outcomes
        ''' (57–68), with UNKNOWN kept last.
        ''' </summary>
        Public Enum ESDKLIBERROR
            NO_ERROR = 0

            '**************** Error *******************
            '通信系
            CONNECT = 1     '通信接続・通信処理に失敗しました。

            'デバイス機能系
            LOGIN = 2       'ログイン処理に失敗しました。
            ''' <summary>
            ''' This is a separate value from CHANGE_BOX_OWNER (62) in the warning block, so code
            ''' that tests for one will not match the other.
            ''' </summary>
            BOX_CHANGE_OWNER = 3    ' BOX所有者変更
            GET_SUPPORTFUNCTION = 4 'デバイスサポート機能の取得に失敗しました。
            GETABBR = 5     'アドレス帳の取得に失敗しました。
            GETGROUP = 6        'グループの取得に失敗しました。
            GETPROGRAM = 7      '短縮登録の取得に失敗しました。
            GETSCANSETTING = 8      'スキャン設定の取得に失敗しました。
            GETFILESAMP = 9     'デバイスのファイル情報・サムネイル情報の取得に失敗しました。
            GETHEADERFOTTER = 10        '付箋付景スタンプの取得に失敗しました。
            GETCONFIG = 11          '情報が取得できませんでした。再試行してください。  'コンフィグ取得はログ保存され、最後に出力されるため
            GETAUTH = 12        'ユーザー認証情報の取得に失敗しました。
            GETAUTH_CAPA = 13       '認証機能情報の取得に失敗
            GETAUTH_USER = 14       'ユーザー情報の取得に失敗しました。DeviceMILESTONEと同様に子要素毎にエラーメッセージを持つ
            GETAUTH_USERAUTHDATA = 15   'ユーザーリストの取得に失敗
            GETAUTH_DEVICESETTING = 16  '認証デバイス設定の取得に失敗
            GETAUTH_USER_COUNTER = 17   'ユーザーカウンター情報の取得に失敗
            GETAUTH_TRACK = 18      'トラッキング情報の取得に失敗しました。
            GETAUTH_TRACK_COUNTER = 19  'トラッキングカウンター情報の取得に失敗しました。
            GET_BOX_CONFIG = 20         'BOX設定の取得に失敗しました。
            GET_DATETIME = 21       ''本体日時の取得に失敗しました。
            GET_OPTION = 22         'オプション情報の取得に失敗しました。
            GET_COUNTER_TOTAL = 23  'トータルカウンタの取得に失敗しました。
            GET_COUNTER_SIZE = 24   '用紙サイズ別カウンタの取得に失敗しました。
            GET_OPENAPI_VERSION = 25 '機種のOpenAPIバージョンの取得に失敗しました。
            GET_OPERATION_LEVEL = 26    'パネル操作権限情報の取得に失敗しました。

            'デバイス設定系
            GET_SECURITY = 27       'セキュリティ設定の取得に失敗しました。
            GET_POWER = 28          '節電設定の取得に失敗しました。
            GET_WEEKLYTIMER = 29        '週間タイマー設定の取得に失敗しました。
            GET_WORKINGDAY = 30     '置き台設定の取得に失敗しました。
            GET_REFERLICENCESETTING = 31    'ライセンス設定の取得に失敗しました。
            GET_NETWORKSETTING = 32 'ネットワーク設定の取得に失敗しました。
            GET_BOX = 33            'BOXの取得に失敗しました。

            REGIST_ABBR = 34    'アドレス帳の登録に失敗しました。
            REGIST_GROUPABBR = 35   'グループの登録に失敗しました。
            REGIST_PROGRAMKEY = 36  '短縮登録の登録に失敗しました。
            REGIST_SCANSETTING = 37 'スキャン設定の登録に失敗しました。
            SET_AUTHSETTING = 38    'ユーザー認証設定の登録に失敗しました。
            SET_AUTHDEVICESETTING = 39  '認証デバイス設定の登録に失敗
            SET_USERAUTH = 40   'ユーザー管理機能設定の登録に失敗しました。
            SET_USERAUTH_COUNTER = 41   'ユーザーカウンター情報の登録に失敗
            SET_USERAUTH_COUNTER_CLEAR = 42 'ユーザーカウンター情報のクリアに失敗
            SET_USERAUTH_DATA = 43  'ユーザー情報の設定に失敗しました。DeviceMILESTONEと同様に子要素毎にエラーメッセージを持つ
            DELETE_USERAUTH_DATA = 44   'ユーザー情報の削除に失敗しました。DeviceMILESTONEと同様に子要素毎にエラーメッセージを持つ
            SET_TRACK = 45  '機能制限集計機能設定の登録に失敗しました。テスト機能では未対応
            SET_TRACK_COUNTER = 46  'トラッキングカウンター情報の登録に失敗
            SET_TRACK_COUNTER_CLEAR = 47    'トラッキングカウンター情報のクリアに失敗
            SET_DATETIME = 48       '本体日時の設定に失敗しました。
            SET_PERMANENTFAX = 49       'FAXの設定に失敗しました。
            SET_REFERLICENCESETTING = 50    'ライセンスの設定に失敗しました。

            DEVICE_CINFIG_CONFLICT = 51 '他の端末による設定変更がサーバーに適用されました。最新の設定情報を取得してください。

            'アドレス帳、グループ、短縮の一覧には、レスポンスのRESULT要素は返ってこない。

            DELETE_ABBR = 52    'アドレス帳の削除対象がみつからなかった 

            DELETE_GROUP_ABBR = 53  'グループ内の削除対象メンバーがみつからなかった

            DELETE_PROGRAMKEY = 54  '短縮の削除対象がみつからなかった

            '-- ユーザー管理系

            DELETE_USER = 55    '削除対象ユーザーが見つからなかった時APPエラー１で返ってくる

            DELETE_TRACK = 56    '削除対象トラッキングが見つからなかった時APPエラー１で返ってくる

            '*******************************************
            ' Warning 
            '*** ユーザー認証設定 **********************
            CONFLICT_AUTHDATA = 57  ' サーバーで更新された内部ユーザーリストが、その他の設定項目の更新と同時にIssした場合
            CONFLICT_AUTHSERVER = 58    'サーバーで更新された認証サーバーリストが、その他の設定項目の更新と同時にIssした場合
            CONFLICT_AUTHMODE_CHANGE = 59   '認証モード変更の直後のため
            '*** セキュリティ **************************
            CONFLICT_SECURITY_MODE = 60   'NSA変更の直後のため
            '*** フォームリスト**************************
            CONFLICT_MARKETAREA = 61  '所在地変更の直後のため

            '*** BOX設定　******************************
            CHANGE_BOX_OWNER = 62   'BOX所有者変更

            '*** 処理が終了したが、端末の状態により適用されていない
            CREATE_BOX_PUBLIC = 63 ' Boxは作成されたが、途中の設定項目でエラーが発生し適用されていないもの、作成順でのエラー 公用箱
            CREATE_BOX_PRIVATE = 64 ' Boxは作成されたが、途中の設定項目でエラーが発生し適用されていないもの、作成順でのエラー 個人箱
            SAVE_BACKUP_ERROR = 65  'バックアップに失敗　パスワード認証のパスワード変更　ＦＡＸのチャレンジレスポンス

            USER_CANCEL = 66        'ユーザーキャンセル
            DEVICE_LOCK = 67            '他のコマンドが先に実行されたため、データが更新された。
            NOT_SUPPORT_DEVICE = 68

            '**************** ERROR*******************
            UNKNOWN = 69            '原因不明のエラーが発生しました。
        End Enum

        ''' <summary>
        ''' Callback signature that receives a status text string for the step currently being
        ''' executed.
        ''' </summary>
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

        ''' <summary>
        ''' Only Snmp is numbered, and each later member takes the previous value plus one, so
        ''' WebService is 24 and SingleSignOn is 25. Inserting or reordering members shifts every
        ''' value after that point.
        ''' </summary>
        Protected Enum ENetworkKind
            Snmp = 0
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
            NetWare
            AppleTalk
            WindowsNetwork
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime
            WebDav
            WebService
            SingleSignOn
        End Enum

        ''' <summary>
        ''' Implicit numbering gives Full = 0, NearFull = 1, Normal = 2 and Unknown = 3.
        ''' </summary>
        Protected Enum EAuditLogStatus
            Full = 0
            NearFull
            Normal
            Unknown
        End Enum

        ''' <summary>
        ''' Callback signature that reports a progress value as a Double for one device, identified
        ''' by its host address.
        ''' </summary>
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

        ''' <summary>
        ''' Returns True without sending anything when boxes are unsupported or the list is Nothing
        ''' or empty, so a True result does not prove that any box was created.
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            If Not isSupportBox() Then Return True
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then Return True

            ' Renames each box in the caller's own list before packaging, so the caller sees the
            ' changed names afterwards. The new name is derived from the creator's user name when
            ' _BoxNameToUserName is set, and is otherwise the box ID.
            For Each box As CBoxInfo In _UserBoxList
                If _BoxNameToUserName Then
                    box.Name = GetBoxNameToUserName(box.CreateInf.UserName)
                Else
                    box.Name = box.BoxID
                End If
            Next

            '-- 211489-
            Const iSLEEP_DEFAULT As Integer = 0
            ' These constants form the from/to wait pair passed to m_Req.Request: 0 and 1000 here,
            ' whereas the Get methods below pass 0 and 0.
            Const iREQYEST_INTERVAL As Integer = 1000

            Dim iSleepFrom As Integer = iSLEEP_DEFAULT
            Dim iSleepTo As Integer = iREQYEST_INTERVAL

            Dim request As CAppReqSetPackageData
            Dim bRet As Boolean = True

            Dim UserNameHashTable As Hashtable
            Dim BoxIDHashTable As Hashtable

            request = New CAppReqSetPackageData
            ' The attachment path is produced by getAttachFileName with a fixed prefix. The
            ' Finally block deletes this file on every exit path.
            Dim userBoxMsgAttachFileName As String = getAttachFileName("tmppkgbd0")

            UserNameHashTable = New Hashtable
            BoxIDHashTable = New Hashtable

            Try
                '----SetPackageData CreateBox------------------------
                With request
                    .OperatorInfo.AuthKey = m_AuthKey
                    .LockKey = m_LockKey
                    .RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                    .ReportInfo.Enable = CReportInfo.EnableEnum.On
                    .ReportInfo.Address = m_MyAddress
                    .ReportInfo.PortNo = m_CurrentCallbackPort
                    .Operation = CAppReqSetPackageData.OperationEnum.Add
                    .FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    .StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    ' m_FileID is incremented before it is assigned, so each package request gets
                    ' a new ID. The same value then keys m_HashTableFileID further down.
                    m_FileID += 1
                    .FileID = m_FileID
                End With
                Dim reqXmlStr As String = CXmlSerializeUtility.GetSerializedXml(request, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Writes the CSV attachment and fills UserNameHashTable. It must run before
                ' Request, because Request sends that file.
                CMessageUtility.MakeUserBoxPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, userBoxMsgAttachFileName, _UserBoxList, UserNameHashTable)
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", reqXmlStr)
                Dim resXmlStr As String = m_Req.Request("AppReqSetPackageData", iSleepFrom, iSleepTo, reqXmlStr, userBoxMsgAttachFileName, bRet)
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", resXmlStr)
                m_Response = resXmlStr
                ' The name table is stored under the file ID before the ACK check, so the entry
                ' exists even when the device rejects the request.
                BoxIDHashTable.Add("CreateUserBoxMsg", UserNameHashTable)
                m_HashTableFileID.Item(m_FileID) = BoxIDHashTable
                myLogger.log(userBoxMsgAttachFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")


                ' An ACK logs success and returns True. Otherwise the fault is parsed,
                ' GetOpenApiError runs, a failure is logged and False is returned.
                If CMessageUtility.IsAck(resXmlStr, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    m_Fault = CMessageUtility.GetFault(resXmlStr, m_MessageNamespace)

                    '-- Error Override
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False
            Finally
                If File.Exists(userBoxMsgAttachFileName) Then
                    File.Delete(userBoxMsgAttachFileName)
                End If

            End Try
        End Function

        ''' <summary>
        ''' Requests the Fax detail block with no wait on either side. A False result means either a
        ''' non-ACK reply, an exception, or SetDeviceFaxSetting failing to fill DeviceDataB02's
        ''' DeviceFaxSetting.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean
            Const iSLEEP_DEFAULT As Integer = 0

            Dim iSleepFrom As Integer = iSLEEP_DEFAULT
            Dim iSleepTo As Integer = iSLEEP_DEFAULT
            ' The request XML is built by plain string formatting, with only the auth key
            ' inserted.
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                Me.m_AuthKey)

            Try

                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", request)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail",
                                                          iSleepFrom, iSleepTo, request)
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    'OK

                    '-- Get Fax
                    If CMessageUtility.SetDeviceFaxSetting(response, m_MessageNamespace,
                         m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) _
                         = False Then
                        Return False
                    End If
                Else
                    'NG

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    '-- Error Override
                    GetOpenApiError()

                    Return False
                End If


            Catch se As Exception
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Follows the same flow as the fax query, but the result of SetPanelPatternSetting is not
        ''' checked, so any ACK reply returns True.
        ''' </summary>
        Public Function GetPanelPatternSetting() As Boolean
            Const iSLEEP_DEFAULT As Integer = 0

            Dim iSleepFrom As Integer = iSLEEP_DEFAULT
            Dim iSleepTo As Integer = iSLEEP_DEFAULT
            Dim request As String = String.Format("<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", m_AuthKey)

            Try

                myLogger.XmlLog("GetPanelPatternSetting_In", request)
                Dim response As String = m_Req.Request("AppReqGetPanelPatternSetting",
                                                          iSleepFrom, iSleepTo, request)
                myLogger.XmlLog("GetPanelPatternSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    'OK

                    '-- Get
                    CMessageUtility.SetPanelPatternSetting(response, m_MessageNamespace,
                        m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)


                Else
                    'NG

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    '-- Error Override
                    GetOpenApiError()

                    Return False
                End If


            Catch se As Exception
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Compares the before and after snapshots with Equals and reports True when they differ.
        ''' Both m_BeforeDeviceData and m_AfterDeviceData must already be populated.
        ''' </summary>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean
            Dim before As CPrintEasyAuthentication = m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Dim after As CPrintEasyAuthentication = m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication

            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Same before/after comparison as above, applied to AuthDataSearch.
        ''' </summary>
        Protected Function isModifiedAuthDataSearch() As Boolean
            Dim before As CAuthDataSearch = m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            Dim after As CAuthDataSearch = m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch

            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Every handled outcome returns True: a non-card auth method, a rejected request, a
        ''' decrypt failure, a missing plugin and an inner exception all do so. Only an exception in
        ''' the outer block reaches Return ret, which is False.
        ''' </summary>
        Public Function GetConfigFile() As Boolean
            Dim ret As Boolean = False
            Dim bRet As Boolean = False

            Dim fname As String = ""
            Dim sTempFilePath As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim sFilePathFollowing As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            sFilePathFollowing = sFilePathFollowing + sTempFilePath

            Const iSLEEP_DEFAULT = 0
            Dim iSleepFrom As Integer = iSLEEP_DEFAULT
            Dim iSleepTo As Integer = iSLEEP_DEFAULT

            Dim bFilePath As Boolean = False

            ' Despite the comment, this value is written to HidIClass.IdLength. It is set before
            ' the download, so it stays "0" unless later config parsing overwrites it.
            Dim ResultInfo As String = "0"  'AppReqGetConfigFileのResultInfoからCardAuthSettingのIDm-VIP-VidLengthに「0」をセットする用

            Try

                ' Only the "CardAuth" method continues. Any other value returns True before a file
                ' name is chosen, which leaves fname empty for the Finally guard.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.
                        DeviceAuthMethod <> "CardAuth" Then
                    Return True
                Else
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.
                    CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength = ResultInfo
                End If

                Const iConfigType As Integer = 0
                ' A random suffix from m_rnd makes the temporary file name. Any leftover file with
                ' that name is deleted before the download.
                fname = String.Format(sFilePathFollowing + "\Systemdata\data\configtemp_{0}.bin", m_rnd.Next())
                If File.Exists(fname) Then
                    File.Delete(fname)
                End If

                Dim request As String = String.Format("<AppReqGetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", m_AuthKey)
                myLogger.XmlLog("GetConfigFile_In", request)
                ' The downloaded attachment is written to fname, which the decrypt step below
                ' reads back.
                Dim response As String = m_Req.Request("AppReqGetConfigFile", iSleepFrom, iSleepTo, request, fname, bFilePath)
                m_Response = response
                myLogger.XmlLog("GetConfigFile_Out", response)
                myLogger.log(fname, "GetConfigFile_AttachmentFile", "")

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetConfigFile", True)
                    Try
                        ' The file is decrypted and checked with the admin password. On failure
                        ' the method returns True, and only the IdLength preset above has been
                        ' applied.
                        Dim encryptData As Byte() = System.IO.File.ReadAllBytes(fname)
                        Dim config As Byte() = Nothing
                        Dim cryptoController As DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController = New DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController()
                        ' 復号化チェック
                        If Not cryptoController.DecryptoAndCheckMfpConfigFile(encryptData, m_DeviceManagementInfo.AdminInfo.Password, config) Then
                            ' 復号化チェック失敗

                            Return True
                        End If

                        ' Applies values from the decrypted bytes first. A plugin is then picked
                        ' from the same bytes, and its key/value analysis is applied to the same
                        ' CardAuthAttributeSetting.
                        DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetConfigString(config,
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.
                            CardAuthSetting.CardAuthAttributeSetting)
                        Dim plugin As DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDevicePlugin = DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, config)
                        If plugin IsNot Nothing Then
                            Dim configHashTable As Dictionary(Of String, String) = plugin.AnalyzeConfigData(config)

                            DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetConfigToCardAuthAttributeSetting(configHashTable,
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.
                                CardAuthSetting.CardAuthAttributeSetting)
                        Else
                            Return True
                        End If

                    Catch ex As Exception
                        'Configファイルの内容を抽出できないだけなので、ここではエラーログを出力しない

                    End Try
                    Return True


                Else
                    log("GetConfigFile", False)
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    '-- Error Override
                    GetOpenApiError()


                    ' A rejected request still returns True. The caller can only see the failure
                    ' through m_Fault and the error state set by GetOpenApiError.
                    Return True
                End If

            Catch ex As Exception
                'Configファイルの内容を抽出できないだけなので、ここではエラーログを出力しない

            Finally
                ' Deletes the temporary file on every exit path. The empty-string check covers the
                ' early return made before fname was assigned.
                If Not String.IsNullOrEmpty(fname) Then
                    If File.Exists(fname) Then
                        File.Delete(fname)
                    End If
                End If
            End Try

            Return ret
        End Function

        ''' <summary>
        ''' The IPsec flag is read from DeviceData, not DeviceDataB02. When IPsec is enabled, the
        ''' general TCP/IP settings are written before the IPsec policy; when it is disabled, the
        ''' policy is written first. Either way the first failure returns False and the second write
        ''' is skipped.
        ''' </summary>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean

            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If

                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If
            Else
                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If

                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If
            End If

            Return True

        End Function


    End Class

End Namespace '-- DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
