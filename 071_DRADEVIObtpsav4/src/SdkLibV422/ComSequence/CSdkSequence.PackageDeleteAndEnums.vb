' Declares the shared enums and delegate types of CSdkSequence. It also holds the methods that
' send bulk deletions, private box creation and a fax setting read to the device through m_Req.
' Each package method checks device support and input, fills a CAppReqSetPackageData header,
' writes a CSV attachment through CMessageUtility, sends both, and treats an Ack reply as success.
' The methods share instance state: m_FileID is incremented for each package and keys
' m_HashTableFileID, which receives the table filled while the attachment is built; m_Response
' keeps the last raw reply, and m_Fault keeps the fault of a refused one. All request XML passes
' through MaskAuthKeyForLog before it is logged.
Option Strict Off
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Timers

Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Security

Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.Convert.XML
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISdk.BaseLayer.DataModels

Namespace SdkLibV422.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "InstanceData"

#End Region
#Region "Enum Define"
        'ネットワーク種類
        Protected Enum ENetworkKind As Integer
            ''' <summary>
            ''' Members take implicit consecutive Integer values from 0 (Snmp = 0, TcpipGeneral = 1,
            ''' and so on). Inserting or reordering a member therefore renumbers every member after
            ''' it.
            ''' </summary>
            Snmp                'SNMPプロトコルマスタ
            TcpipGeneral        'IPデータマスタ(一般設定)
            Lpr                 'LPR設定
            RawPort             'RAWポート設定
            Ipp                 'IPP/IPPS設定
            Ftpd                'FTPサーバー設定
            FtpClient           'FTPクライアント設定
            Http                'HTTP(S)設定
            MailSend            'メール送信設定
            MailReceive         'メール受信設定
            Slp                 'SLP設定
            Ldap                'LDAP設定
            Ssl                 'SSL(TLS)設定
            OpenApi             'OpenAPI設定
            Filtering           'フィルタリング設定
            Ntp                 'NTP設定
            NetWare             'NetWare設定
            AppleTalk           'AppleTalk設定
            WindowsNetwork      'ファイル共有(Windows)設定
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime
            WebDav
            WebService
        End Enum

        ''' <summary>
        ''' The states are numbered 0 to 3 in declaration order, so Full is the value 0 that an
        ''' unassigned EAuditLogStatus variable holds, not Unknown.
        ''' </summary>
        Protected Enum EAuditLogStatus As Integer
            Full
            NearFull
            Normal
            Unknown
        End Enum

        ''' <summary>
        ''' NO_ERROR is 0 and thus the default of an unassigned ESDKLIBERROR. The other codes count
        ''' upward in declaration order, so their Integer values shift when a member is inserted or
        ''' removed anywhere above them.
        ''' </summary>
        Public Enum ESDKLIBERROR As Integer
            NO_ERROR
            CONNECT                         '接続エラー
            LOGIN                           'ログインエラー
            BOX_CHANGE_OWNER
            GET_SUPPORTFUNCTION
            GETABBR
            GETGROUP
            GETPROGRAM
            GETSCANSETTING
            GETFILESAMP
            GETHEADERFOTTER
            GETCONFIG                       'コンフィグデータの取得に失敗しました。
            GETAUTH
            GETAUTH_CAPA
            GETAUTH_USER
            GETAUTH_USERAUTHDATA
            GETAUTH_DEVICESETTING
            GETAUTH_USER_COUNTER
            GETAUTH_TRACK
            GETAUTH_TRACK_COUNTER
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
            DEVICE_CINFIG_CONFLICT          '中で書き込み中なのかデバイスがコンフィグデータをビジー状態のためコンフィグ設定処理に失敗しました。
            DELETE_ABBR
            DELETE_GROUP_ABBR
            DELETE_PROGRAMKEY
            DELETE_USER
            DELETE_TRACK
            CONFLICT_AUTHDATA               '認証データが不正です。認証データの種類とデータが一致しません。人物IDは必須入力です。人物ＩＤの値が不正です。人員の値が不正です。
            CONFLICT_AUTHSERVER             '認証サーバー設定が不正です。
            CONFLICT_AUTHMODE_CHANGE        '認証動作モードの変更が不正です。
            CONFLICT_SECURITY_MODE          'セキュリティーモードの変更が不正です。
            CONFLICT_MARKETAREA
            CHANGE_BOX_OWNER
            CREATE_BOX_PUBLIC
            CREATE_BOX_PRIVATE
            SAVE_BACKUP_ERROR
            USER_CANCEL
            DEVICE_LOCK                     '操作パネルでデバイスがロックされているため操作に失敗しました。
            NOT_SUPPORT_DEVICE              'サポートされていないデバイスのため操作に失敗しました。
            UNKNOWN
        End Enum
#End Region
#Region "Event defined"
        ''' <summary>
        ''' Status handlers receive plain text, and progress handlers receive a host address with a
        ''' Double progress value.
        ''' </summary>
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)
#End Region

        ''' <summary>
        ''' Replaces every occurrence of the auth key with asterisks; for example, key abc inside
        ''' &lt;AuthKey&gt;abc&lt;/AuthKey&gt; is logged as &lt;AuthKey&gt;********&lt;/AuthKey&gt;.
        ''' A null or empty text, or a null or empty m_AuthKey, returns the text unchanged.
        ''' </summary>
        Private Function MaskAuthKeyForLog(ByVal xml As String) As String
            If String.IsNullOrEmpty(xml) OrElse String.IsNullOrEmpty(m_AuthKey) Then
                Return xml
            End If
            Return xml.Replace(m_AuthKey, "********")
        End Function

#Region "packageData_Delete"
        ''' <summary>
        ''' Asks the device to delete the given tracks in one package request, with the header sent
        ''' as XML and the track rows sent as a CSV attachment. Returns True when there is nothing
        ''' to do or the device acknowledges. executedCount receives the number of tracks sent in an
        ''' acknowledged request and 0 otherwise.
        ''' </summary>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            ' These early returns happen before the Try, so they return True and leave
            ' executedCount at whatever value the caller passed in.
            If Not isSupportTrack() Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            ' These are passed to m_Req.Request as timeout and retry count; every package method
            ' here uses the same pair.
            Dim i_timeout As Integer = 1000
            Dim i_RetryNum As Integer = 0
            Dim execCount As Integer = 0
            Dim appReqObj As CAppReqSetPackageData
            Dim executeResult As Boolean
            Dim bSend As Boolean = True

            appReqObj = New CAppReqSetPackageData

            ' This is a temporary CSV path for the attachment. The Finally block deletes it
            ' whether the request is acknowledged, refused or throws.
            Dim attachFileName As String = getAttachFileName("tmppkgtd0")
            Dim TrackTable As Hashtable = New Hashtable
            Dim DeleteTrackLog As Hashtable = New Hashtable

            Try
                'ヘッダー作成
                appReqObj.OperatorInfo.AuthKey = m_AuthKey
                appReqObj.LockKey = m_LockKey
                appReqObj.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                ' Enables device reports addressed to m_MyAddress at m_CurrentCallbackPort.
                appReqObj.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqObj.ReportInfo.Address = Me.m_MyAddress    '自分のIPアドレス設定する（内部データから取得する）
                appReqObj.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReqObj.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReqObj.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReqObj.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Each request takes the next file ID. If m_FileID was 7, this package is file 8
                ' and its log table is stored under key 8. The ID stays consumed even when the
                ' request later fails.
                Me.m_FileID += 1
                appReqObj.FileID = Me.m_FileID

                'リクエストデータ作成
                Dim strXml51 As String = CXmlSerializeUtility.GetSerializedXml(appReqObj, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Writes the CSV attachment to attachFileName and fills TrackTable, which becomes
                ' the log entry for this file ID. It has to run before Request because Request
                ' sends that file.
                CMessageUtility.MakeTrackPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFileName, _TrackInfoCollection, TrackTable)


                ' Here the log entry is registered before sending, so it exists under the file ID
                ' even if the request throws or is refused.
                DeleteTrackLog.Add("DeleteTrackMsg", TrackTable)
                m_HashTableFileID(Me.m_FileID) = DeleteTrackLog
                myLogger.XmlLog("DeleteTrackByPackage_In", MaskAuthKeyForLog(strXml51))
                ' Sends the header XML and the attachment together. The raw reply is also kept in
                ' m_Response.
                Dim sResponse51 As String = m_Req.Request("AppReqSetPackageData", i_RetryNum, _
                                                                            i_timeout, strXml51, attachFileName, bSend)
                myLogger.XmlLog("DeleteTrackByPackage_Out", sResponse51)
                m_Response = sResponse51
                myLogger.log(attachFileName, "DeleteTrackByPackage_AttachmentFile", "")
                '31-2.3:応答データチェック
                If CMessageUtility.IsAck(sResponse51, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                    ' On Ack the whole collection counts as executed, so 5 tracks give
                    ' executedCount 5; rows are not checked one by one.
                    execCount = _TrackInfoCollection.Count
                Else
                    ' On a refusal, m_Fault is set from this reply and then GetOpenApiError is
                    ' called. The exception path below sets neither, so m_Fault keeps the value
                    ' from any earlier call.
                    m_Fault = CMessageUtility.GetFault(sResponse51, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    executeResult = False
                    Return executeResult
                End If

                executeResult = True
                Return executeResult
            Catch ex As Exception
                executeResult = False
                Return executeResult
            Finally
                ' Runs on every exit from the Try, including the Returns above. executedCount is
                ' therefore 0 unless the Ack branch was reached, and the temporary attachment is
                ' removed.
                executedCount = execCount
                If System.IO.File.Exists(attachFileName) Then
                    System.IO.File.Delete(attachFileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Follows the same flow as DeleteTrackByPackage for user authentication entries: the
        ''' request item is UserAuth, the attachment comes from MakeUserPackageDataForDelete, and
        ''' the log key is DeleteUserAuthSettingMsg. executedCount equals the collection size only
        ''' on Ack.
        ''' </summary>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim i_timeout As Integer = 1000
            Dim i_RetryNum As Integer = 0
            Dim execCount As Integer = 0
            Dim appReqObj As CAppReqSetPackageData
            Dim executeResult As Boolean
            Dim bSend As Boolean = True

            appReqObj = New CAppReqSetPackageData

            Dim attachFileName As String = getAttachFileName("tmppkgud0")
            Dim UserTable As Hashtable = New Hashtable
            Dim DeleteUserLog As Hashtable = New Hashtable

            Try
                'ヘッダー作成
                appReqObj.OperatorInfo.AuthKey = m_AuthKey
                appReqObj.LockKey = m_LockKey
                appReqObj.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                appReqObj.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqObj.ReportInfo.Address = Me.m_MyAddress    '自分のIPアドレス設定する（内部データから取得する）
                appReqObj.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReqObj.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReqObj.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReqObj.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                Me.m_FileID += 1
                appReqObj.FileID = Me.m_FileID
                'リクエストデータ作成
                Dim strXml51 As String = CXmlSerializeUtility.GetSerializedXml(appReqObj, GetType(CAppReqSetPackageData), m_MessageNamespace)
                CMessageUtility.MakeUserPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFileName, _UserInfoCollection, UserTable)

                myLogger.XmlLog("DeleteUserByPackage_In", MaskAuthKeyForLog(strXml51))
                Dim sResponse51 As String = m_Req.Request("AppReqSetPackageData", i_RetryNum, _
                                                                            i_timeout, strXml51, attachFileName, bSend)
                myLogger.XmlLog("DeleteUserByPackage_Out", sResponse51)
                m_Response = sResponse51
                ' Unlike the track deletion, the log table is registered only after Request
                ' returns, so an exception from Request stores nothing under this file ID.
                DeleteUserLog.Add("DeleteUserAuthSettingMsg", UserTable)
                m_HashTableFileID(Me.m_FileID) = DeleteUserLog

                myLogger.log(attachFileName, "DeleteUserByPackage_AttachmentFile", "")
                '31-2.3:応答データチェック
                If CMessageUtility.IsAck(sResponse51, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("UserSetting"))
                    execCount = _UserInfoCollection.Count
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse51, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    executeResult = False
                    Return executeResult
                End If

                executeResult = True
                Return executeResult
            Catch ex As Exception
                executeResult = False
                Return executeResult
            Finally
                executedCount = execCount
                If System.IO.File.Exists(attachFileName) Then
                    System.IO.File.Delete(attachFileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes the stored authentication data of the given users in one package request. It
        ''' needs both user support and authentication device support; if either is missing, or the
        ''' collection is empty, it returns True. Unlike the other deletions, a caught exception is
        ''' also logged as a failed deletion.
        ''' </summary>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            If Not isSupportUser() Then
                Return True
            End If

            If Not isSupportAuthDevice() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim i_timeout As Integer = 1000
            Dim i_RetryNum As Integer = 0
            Dim appReqObj As CAppReqSetPackageData
            Dim executeResult As Boolean
            Dim bSend As Boolean = True

            ' Read before the Try, so an exception from GetAuthDataType reaches the caller instead
            ' of returning False. The value picks the request item and is also passed to the CSV
            ' builder.
            Dim authDataType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType

            appReqObj = New CAppReqSetPackageData

            Dim attachFileName As String = getAttachFileName("tmppkgz0")
            Dim UserTable As Hashtable = New Hashtable
            Dim DeleteUserDataLog As Hashtable = New Hashtable

            Try
                'ヘッダー作成
                appReqObj.OperatorInfo.AuthKey = m_AuthKey
                appReqObj.LockKey = m_LockKey

                ' AuthDataTypeEnum.None selects BiometricAuthData, and any other value selects
                ' CardAuthData.
                Select Case authDataType
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        appReqObj.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        Return True
                    Case Else
                        appReqObj.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                appReqObj.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqObj.ReportInfo.Address = Me.m_MyAddress    '自分のIPアドレス設定する（内部データから取得する）
                appReqObj.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReqObj.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReqObj.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReqObj.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                Me.m_FileID += 1
                appReqObj.FileID = Me.m_FileID
                'リクエストデータ作成
                Dim strXml As String = CXmlSerializeUtility.GetSerializedXml(appReqObj, GetType(CAppReqSetPackageData), m_MessageNamespace)
                CMessageUtility.MakeAuthDataPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFileName, _UserInfoCollection, authDataType, UserTable)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", MaskAuthKeyForLog(strXml))
                Dim sResponse As String = m_Req.Request("AppReqSetPackageData", i_RetryNum, _
                                                                            i_timeout, strXml, attachFileName, bSend)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", sResponse)
                m_Response = sResponse
                DeleteUserDataLog.Add("DeleteUserAuthDataMsg", UserTable)
                m_HashTableFileID(Me.m_FileID) = DeleteUserDataLog
                myLogger.log(attachFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    Me.log("DeltePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    executeResult = False
                    Return executeResult
                End If

                executeResult = True
                Return executeResult
            Catch ex As Exception
                Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                executeResult = False
                Return executeResult
            Finally
                If System.IO.File.Exists(attachFileName) Then
                    System.IO.File.Delete(attachFileName)
                End If
            End Try
        End Function


#End Region
#Region "CreateUserPrivateBoxByPackage"
        ''' <summary>
        ''' Creates private user boxes in one package request with operation Add and item UserBox.
        ''' Names are assigned first, and the CSV attachment is built from the list afterwards, so
        ''' the attachment carries those names. Returns True when boxes are unsupported, the list is
        ''' empty, or the device acknowledges.
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            If Not isSupportBox() Then
                Return True
            End If

            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If
            Dim i_timeout As Integer = 1000
            Dim i_RetryNum As Integer = 0
            Dim appReqObj As CAppReqSetPackageData
            Dim executeResult As Boolean
            Dim bSend As Boolean = True

            ' When _BoxNameToUserName is set, each box is named by GetBoxNameToUserName from its
            ' creator's user name; otherwise it takes its BoxID, so box 0012 is named 0012. Any
            ' name already on the box is overwritten.
            For Each _UserBox As CBoxInfo In _UserBoxList
                If _BoxNameToUserName Then
                    _UserBox.Name = Me.GetBoxNameToUserName(_UserBox.CreateInf.UserName)
                Else
                    _UserBox.Name = _UserBox.BoxID
                End If
            Next
            appReqObj = New CAppReqSetPackageData

            Dim attachFileName As String = getAttachFileName("tmppkgbd0")
            Dim BoxTable As Hashtable = New Hashtable
            Dim CreateBoxLog As Hashtable = New Hashtable

            Try
                'ヘッダー作成
                appReqObj.OperatorInfo.AuthKey = m_AuthKey
                appReqObj.LockKey = m_LockKey
                appReqObj.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                appReqObj.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqObj.ReportInfo.Address = Me.m_MyAddress    '自分のIPアドレス設定する（内部データから取得する）
                appReqObj.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReqObj.Operation = CAppReqSetPackageData.OperationEnum.Add
                appReqObj.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReqObj.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                Me.m_FileID += 1
                appReqObj.FileID = Me.m_FileID

                'リクエストデータ作成
                Dim strXml50 As String = CXmlSerializeUtility.GetSerializedXml(appReqObj, GetType(CAppReqSetPackageData), m_MessageNamespace)
                CMessageUtility.MakeUserBoxPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFileName, _UserBoxList, BoxTable)


                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", MaskAuthKeyForLog(strXml50))
                Dim sResponse50 As String = m_Req.Request("AppReqSetPackageData", i_RetryNum, _
                                                                            i_timeout, strXml50, attachFileName, bSend)
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", sResponse50)
                m_Response = sResponse50
                ' Box creation reports no executed count, and only the Ack decides the result. The
                ' log table goes under the new file ID after the reply arrives.
                CreateBoxLog.Add("CreateUserBoxMsg", BoxTable)
                m_HashTableFileID(Me.m_FileID) = CreateBoxLog


                'ログ記録（変換後のデータを記録）
                myLogger.log(attachFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")
                '31-2.3:応答データチェック
                If CMessageUtility.IsAck(sResponse50, m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse50, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("UserBox"))
                    executeResult = False
                    Return executeResult
                End If

                executeResult = True
                Return executeResult
            Catch ex As Exception
                executeResult = False
                Return executeResult
            Finally
                If System.IO.File.Exists(attachFileName) Then
                    System.IO.File.Delete(attachFileName)
                End If
            End Try
        End Function
#End Region
#Region "GetDeviceInfoDetail_FaxSetting"
        ''' <summary>
        ''' Reads the device fax settings into the DeviceFaxSetting of m_targetDevice. Returns True
        ''' only when the device acknowledges and SetDeviceFaxSetting accepts the reply. A refusal
        ''' also sets m_Fault, and an exception returns False.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean

            Dim i_RetryNum As Integer = 0
            Dim i_timeout As Integer = 0
            ' The request XML is built by string formatting, with m_AuthKey placed in AuthKey. No
            ' attachment is sent, so Request gets four arguments, with retry count and timeout
            ' both 0.
            Dim strXml1 As String = [String].Format("<AppReqGetDeviceInfoDetail>" + _
                                                        "<RequestItem>Fax</RequestItem>" + _
                                                        "<OperatorInfo>" + _
                                                            "<AuthKey>{0}</AuthKey>" + _
                                                        "</OperatorInfo>" + _
                                                        "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim sResponse1 As String
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", MaskAuthKeyForLog(strXml1))
                sResponse1 = m_Req.Request("AppReqGetDeviceInfoDetail", i_RetryNum, i_timeout, strXml1)
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", sResponse1)

                m_Response = sResponse1
                If CMessageUtility.IsAck(sResponse1, m_MessageNamespace) Then
                    ' The parsed settings are written directly into the target device's network
                    ' settings object. A False from SetDeviceFaxSetting returns False without
                    ' touching m_Fault.
                    If CMessageUtility.SetDeviceFaxSetting(sResponse1, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse1, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
#End Region
    End Class

End Namespace
