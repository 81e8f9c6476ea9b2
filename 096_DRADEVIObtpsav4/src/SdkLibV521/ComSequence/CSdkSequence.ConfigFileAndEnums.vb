' Holds operations that talk to a device through XML request messages, plus the enums, delegates
' and fault classes they use. Each request builds its XML from a serialized object or a format
' string that carries m_AuthKey, and write requests also carry m_LockKey. The request goes through
' m_Req.Request with its XML logged before and after, and the raw reply is kept in m_Response. On
' a non-ack reply the code stores the parsed m_Fault and calls GetOpenApiError. The package
' operations first write a temporary attachment through CMessageUtility, advance m_FileID and
' record a per-file hashtable in m_HashTableFileID, then delete the attachment in Finally; the
' isModified helpers compare sections of m_BeforeDeviceData and m_AfterDeviceData.
Imports System.Xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v2.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.Keys
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.Scans
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Network setting categories with implicit values 0 through 25 in declaration order, so
        ''' inserting a member anywhere but the end changes the number of every member after it.
        ''' </summary>
        Protected Enum ENetworkKind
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

        ' =========================================================================
        ' Application Layer Message
        ' =========================================================================

        ''' <summary>
        ''' 全てのユーザー認証情報の初期化
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            '対象機能がない場合は、処理を行わずSUCCESSを返す
            If Not isSupportUser() Then
                ' A device without the user function counts as success, so the caller cannot tell
                ' "nothing to do" from "deleted".
                Return True
            End If

            ' The same success-without-work rule applies when the device has no authentication
            ' device support.
            If Not isSupportAuthDevice() Then
                Return True
            End If

            ' Nothing and an empty collection both return True before m_FileID is advanced or any
            ' attachment path is built.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim pAppReqSetPackageData As CAppReqSetPackageData
            Dim Result As Boolean
            Dim ret As Boolean

            '認証方式の取得
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            '初期化 タイムアウト
            Dim SendTimeout As Integer = 0
            ' The package requests in this file pass a receive timeout of 1000 to Request, while
            ' the single-message reads below pass 0.
            Dim RecvTimeout As Integer = 1000

            Dim AttemptPollLimit As Integer = 0
            Dim PollGiveupTime As Integer = 0
            Dim bSubscribe As Boolean = True
            Dim File_extension As String = "tmppkgz0"

            pAppReqSetPackageData = New CAppReqSetPackageData

            ' The attachment path comes from the extension string, and the Finally block deletes
            ' whatever file is at that path, on every exit from the Try.
            Dim AttachFile As String = getAttachFileName(File_extension)

            Dim hashtable_FileID As Hashtable = New Hashtable()
            Dim hashtable As Hashtable = New Hashtable()

            Try
                pAppReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey
                pAppReqSetPackageData.LockKey = Me.m_LockKey
                '認証方式に応じた操作種別
                Select Case AuthDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        pAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        '更新対象がクライアント証明書の場合、処理を行わずSUCCESSを返す
                        Return True
                    Case Else
                        pAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                ' ReportInfo puts this host's address and current callback port into the request.
                pAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                pAppReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                pAppReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                pAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete

                pAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is advanced before serialization so that the FileID inside the request
                ' equals the key used for m_HashTableFileID below; the increment stays even if the
                ' request later fails.
                Me.m_FileID += 1
                pAppReqSetPackageData.FileID = Me.m_FileID

                'LogFile Log XML
                Dim strPackageReqest As String = CXmlSerializeUtility.GetSerializedXml(pAppReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)
                Dim _majorVersion As String = Me.m_OapVersion.Major.ToString()
                Dim _minorVersion As String = Me.m_OapVersion.Minor.ToString()


                ' Writes the CSV attachment for the delete operation from the user collection and
                ' fills the hashtable. It must run before Request, which sends the file at
                ' AttachFile.
                CMessageUtility.MakeAuthDataPackageDataForDelete(_majorVersion, _minorVersion, Me.m_ProductName, _
                                                          AttachFile, _UserInfoCollection, AuthDataType, hashtable)


                Me.myLogger.XmlLog("DeleteUserAuthDataByPackage_In", strPackageReqest)
                ' The request XML was serialized before the attachment was built, so it holds only
                ' the header fields set above; the user data travels in the attachment.
                Dim strResponse As String = Me.m_Req.Request("AppReqSetPackageData", SendTimeout, RecvTimeout, strPackageReqest, AttachFile, bSubscribe)

                Me.myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", strResponse)
                Me.m_Response = strResponse

                ' The hashtable is filed under this file ID before the ack check, so a rejected
                ' request still leaves its entry in m_HashTableFileID.
                hashtable_FileID.Add("DeleteUserAuthDataMsg", hashtable)
                Me.m_HashTableFileID(Me.m_FileID) = hashtable_FileID
                Me.myLogger.log(AttachFile, "DeleteUserAuthDataByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    Me.log("DeltePackageData", True, Me.GetMessageResource("UserAuthData"))

                Else

                    ' A rejected request returns False here; Finally still removes the attachment.
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeletePackageData", False, Me.GetMessageResource("UserAuthData"))
                    Result = False
                    Return Result
                End If

                ret = True

            Catch ex As Exception
                ' Any exception from serialization, attachment building or the request is logged
                ' as a failed delete and gives False; the exception object is dropped.
                Me.log("DeletePackageData", False, Me.GetMessageResource("UserAuthData"))
                ret = False
            Finally
                ' The existence check lets this run safely on paths where the attachment was never
                ' written, such as the early None return.
                If System.IO.File.Exists(AttachFile) Then
                    System.IO.File.Delete(AttachFile)
                End If
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' ユーザーボックス作成
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

            '対象機能がない場合は、処理を行わずSUCCESSを返す
            If Not isSupportBox() Then
                ' A device without box support returns True with the list untouched.
                Return True
            End If

            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If

            Dim pAppReqSetPackageData As CAppReqSetPackageData
            Dim Result As Boolean
            Dim ret As Boolean

            ' Renames the caller's box objects in place before any request: each gets the name
            ' from GetBoxNameToUserName for its creator, or its BoxID. The renaming stays even if
            ' the request fails, and it runs outside the Try, so an exception here reaches the
            ' caller.
            For Each boxinfo As DataObjectV521.Device.Box.CBoxInfo In _UserBoxList
                If _BoxNameToUserName Then
                    boxinfo.Name = Me.GetBoxNameToUserName(boxinfo.CreateInf.UserName)
                Else
                    boxinfo.Name = boxinfo.BoxID
                End If
            Next

            '初期化 タイムアウト
            Dim SendTimeout As Integer = 0
            Dim RecvTimeout As Integer = 1000
            Dim AttemptPollLimit As Integer = 0
            Dim PollGiveupTime As Integer = 0
            Dim bSubscribe As Boolean = True
            Dim File_extension As String = "tmppkgbd0"

            pAppReqSetPackageData = New CAppReqSetPackageData

            Dim AttachFile As String = getAttachFileName(File_extension)

            Dim hashtable_FileID As Hashtable = New Hashtable()
            Dim hashtable As Hashtable = New Hashtable()

            Try
                pAppReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey
                pAppReqSetPackageData.LockKey = Me.m_LockKey
                '操作種別
                pAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                ' The box package is an Add of the UserBox item, with the same report, CSV and
                ' start settings as the delete package above.
                pAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                pAppReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                pAppReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                pAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add

                pAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' As in the delete package, the advanced ID is both the request FileID and the
                ' m_HashTableFileID key.
                Me.m_FileID += 1
                pAppReqSetPackageData.FileID = Me.m_FileID

                'LogFile Log XML
                Dim strPackageReqest As String = CXmlSerializeUtility.GetSerializedXml(pAppReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)
                Dim _majorVersion As String = Me.m_OapVersion.Major.ToString()
                Dim _minorVersion As String = Me.m_OapVersion.Minor.ToString()


                ' Builds the attachment from the renamed boxes, so the name rule chosen above is
                ' what reaches the device.
                CMessageUtility.MakeUserBoxPackageData(_majorVersion, _minorVersion, Me.m_ProductName, _
                                                          AttachFile, _UserBoxList, hashtable)

                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", strPackageReqest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetPackageData", SendTimeout, RecvTimeout, strPackageReqest, AttachFile, bSubscribe)

                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", strResponse)
                Me.m_Response = strResponse

                ' Stored under "CreateUserBoxMsg" before the ack check, in the same way as the
                ' delete package.
                hashtable_FileID.Add("CreateUserBoxMsg", hashtable)
                Me.m_HashTableFileID(Me.m_FileID) = hashtable_FileID
                Me.myLogger.log(AttachFile, "CreateUserPrivateBoxByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, Me.GetMessageResource("UserBox"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, Me.GetMessageResource("UserBox"))
                    Result = False
                    Return Result
                End If

                ret = True
            Catch ex As Exception
                ' Exceptions return False here without a log entry, unlike the delete package.
                ret = False
            Finally
                If System.IO.File.Exists(AttachFile) Then
                    System.IO.File.Delete(AttachFile)
                End If
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Success FaxSetting
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean
            ' A read request for the Fax item; it carries only the AuthKey, with no LockKey, and
            ' both timeouts are 0.
            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
            Dim strResponse As String
            Dim SendTimeout As Integer = 0
            Dim RecvTimeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", strReq)
                strResponse = Me.m_Req.Request("AppReqGetDeviceInfoDetail", SendTimeout, RecvTimeout, strReq)
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", strResponse)
                Me.m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The parsed reply is written into the DeviceDataB02 fax setting object. A
                    ' False from the parser returns False without setting m_Fault, so m_Fault
                    ' keeps whatever it held before.
                    If CMessageUtility.SetDeviceFaxSetting(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions, including those from parsing the reply, give False.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Get Panel Pattern Setting
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function GetPanelPatternSetting() As Boolean
            Dim strReq As String = String.Format("<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", Me.m_AuthKey)
            Dim strResponse As String
            Dim SendTimeout As Integer = 0
            Dim RecvTimeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetPanelPatternSetting_In", strReq)
                strResponse = Me.m_Req.Request("AppReqGetPanelPatternSetting", SendTimeout, RecvTimeout, strReq)
                Me.myLogger.XmlLog("GetPanelPatternSetting_Out", strResponse)

                Me.m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The result of SetPanelPatternSetting is not checked, so only a non-ack reply
                    ' or an exception makes this method return False.
                    CMessageUtility.SetPanelPatternSetting(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' PrintEasyAuthentication
        ''' </summary>
        ''' <returns>True:変更あり  False:変更なし</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean

            Dim BeforeSetting As CPrintEasyAuthentication
            Dim AfterSetting As CPrintEasyAuthentication

            BeforeSetting = Me.m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            AfterSetting = Me.m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication

            ' True means the PrintEasyAuthentication section differs between the before and after
            ' snapshots. The result depends entirely on CPrintEasyAuthentication.Equals, and a
            ' Nothing before-value throws NullReferenceException.
            If Not BeforeSetting.Equals(AfterSetting) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' AuthDataSearch
        ''' </summary>
        ''' <returns>True:変更あり  False:変更なし</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedAuthDataSearch() As Boolean

            Dim BeforeSetting As CAuthDataSearch
            Dim AfterSetting As CAuthDataSearch

            BeforeSetting = Me.m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            AfterSetting = Me.m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch

            ' Same before/after comparison for the AuthDataSearch section, relying on
            ' CAuthDataSearch.Equals.
            If Not BeforeSetting.Equals(AfterSetting) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' AndroidPanel
        ''' </summary>
        ''' <returns>True:変更あり  False:変更なし</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedAndroidPanel() As Boolean

            Dim BeforeSetting As CAndroidPanel
            Dim AfterSetting As CAndroidPanel

            BeforeSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            AfterSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            ' Same comparison for the AndroidPanel network section, relying on
            ' CAndroidPanel.Equals; a Nothing before-value throws.
            If Not BeforeSetting.Equals(AfterSetting) Then
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>コンフィグファイルのダウンロード(取得)
        ''' <para>
        ''' 　取得したコンフィグファイルをカード認証属性設定に反映する。<br/>
        ''' </para></summary>
        ''' <returns>
        ''' True：　処理完了<br/>
        ''' False：　例外発生<br/>
        ''' </returns>
        Public Function GetConfigFile() As Boolean
            ' Starting empty lets Finally skip deletion when the method leaves before a path is
            ' built, for example on a non-card device.
            Dim AttachFile As String = ""

            Dim _AuthDeviceVersion As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"

            Dim strAppPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            ' The base folder is a fixed subfolder of the per-user local application data folder;
            ' the attachment then goes under Systemdata\data inside it.
            strAppPath = strAppPath + _AuthDeviceVersion

            Dim _SendTimeout As Integer = 0
            Dim _RecvTimeout As Integer = 0
            Dim _bIsSubscribe As Boolean = False
            Dim _bServerErrorAssignment As Boolean = False
            Dim hidForIcClassAttackCapability As String = "0"

            Try

                ' Only devices whose auth method string is exactly "CardAuth" go on; all others
                ' return True with nothing changed.
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth" Then
                    Return True
                End If

                ' IdLength is set to "0" before the fetch, so it stays "0" on every later early
                ' exit or failure unless the parsed config written below replaces it.
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength = hidForIcClassAttackCapability

                Dim iFileID As Integer = 0
                ' A random number keeps temp names apart, for example random 4821 gives
                ' configtemp_4821.bin. An existing file with the same name is deleted so that
                ' stale bytes cannot be read as the reply.
                AttachFile = String.Format("{0}\Systemdata\data\configtemp_{1}.bin", strAppPath, Me.m_rnd.Next())
                If System.IO.File.Exists(AttachFile) Then
                    System.IO.File.Delete(AttachFile)
                End If
                Dim strReq As String = String.Format("<AppReqGetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", Me.m_AuthKey)
                Me.myLogger.XmlLog("GetConfigFile_In", strReq)
                ' Subscribe is False here, and the device's config file is expected as the
                ' attachment at AttachFile, which is read right after an ack.
                Dim strRes As String = Me.m_Req.Request("AppReqGetConfigFile", _SendTimeout, _RecvTimeout, strReq, AttachFile, _bIsSubscribe)
                Me.m_Response = strRes
                Me.myLogger.XmlLog("GetConfigFile_Out", strRes)
                Me.myLogger.log(AttachFile, "GetConfigFile_AttachmentFile", "")
                If CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    Me.log("GetConfigFile", True)
                    Try
                        Dim decryptoData() As Byte = System.IO.File.ReadAllBytes(AttachFile)
                        Dim binaryString() As Byte = Nothing
                        Dim cryptoController As DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController = New DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController
                        ' Decryption and checking use the administrator password. A failure
                        ' returns True, so an unreadable config file is reported as a completed
                        ' run.
                        If Not cryptoController.DecryptoAndCheckMfpConfigFile(decryptoData, Me.m_DeviceManagementInfo.AdminInfo.Password, binaryString) Then
                            Return True
                        End If
                        ' The decrypted bytes are stored on the card attribute setting before a
                        ' plugin is looked up, so they stay there even when no plugin is found.
                        CMessageUtility.SetConfigString(binaryString, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                        Dim authDevicePlugin As DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDevicePlugin
                        ' With no matching plugin the method returns True after SetConfigString
                        ' has already run; with a plugin, its parsed key/value pairs are mapped
                        ' onto the same card attribute setting.
                        authDevicePlugin = DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, binaryString)
                        If Not authDevicePlugin Is Nothing Then
                            Dim ConfigData As Dictionary(Of String, String) = authDevicePlugin.AnalyzeConfigData(binaryString)

                            CMessageUtility.SetConfigToCardAuthAttributeSetting(ConfigData, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                        Else
                            Return True
                        End If
                    Catch ex As Exception
                        'Do Nothing
                    End Try
                Else
                    '機器内部設定がMFPコンフィグファイルと異なるために取得不可であるとみなす
                    Me.log("GetConfigFile", False)
                    Me.m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                End If
                ' Reached after an ack, including one whose processing threw and was swallowed by
                ' the inner Catch, and after a non-ack; all of these give True.
                Return True
            Catch ex As Exception
                '取得した物を設定に保持する関数にて例外が発生
            Finally
                ' After the outer Catch no Return runs, so the function yields the Boolean default
                ' False. This Finally deletes the temp file on every exit once a path was built.
                If Not String.IsNullOrEmpty(AttachFile) Then
                    If System.IO.File.Exists(AttachFile) Then
                        System.IO.File.Delete(AttachFile)
                    End If
                End If
            End Try
        End Function

        ''' <summary>
        ''' IPSec設定変更処理
        ''' </summary>
        ''' <returns>
        ''' True：成功<br/>
        ''' False：失敗<br/>
        ''' </returns>
        ''' <remarks>
        ''' 暗号化通信を行う前なら利用不可設定。
        ''' 暗号化通信を行った後なら利用設定。
        ''' </remarks>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean

            ' The IPsec flag in the target DeviceData sets the order. When enabled, the general
            ' TCP/IP settings are written before the IPsec policy; when disabled, the policy goes
            ' first. Either way the first False stops the sequence and is returned.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then

                If Me.WriteNetworkTcpipGeneral() = False Then
                    Return False
                End If
                If Me.WriteNetworkTcpipGeneral_IPSecPolicy() = False Then
                    Return False
                End If
            Else

                If Me.WriteNetworkTcpipGeneral_IPSecPolicy() = False Then
                    Return False
                End If
                If Me.WriteNetworkTcpipGeneral() = False Then
                    Return False
                End If
            End If

            Return True
        End Function


        ''' <summary>
        ''' Writes the AndroidPanel permanent setting in one request. A Nothing AndroidPanel returns
        ''' True without contacting the device.
        ''' </summary>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean

            Dim _SendTimeout As Integer = 0
            Dim _RecvTimeout As Integer = 0


            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If

            Try
                ' Builds the inner XML fragment from the AndroidPanel object and the PswcEnable
                ' flag; the next line wraps it as the body of a Network permanent-setting request.
                Dim strReq As String = CMessageUtility.GetPermanentSettingAndroidPanelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, Me.m_MessageNamespace)

                ' This write request carries both AuthKey and LockKey, as the package writes above
                ' do, with the fragment placed after the LockKey element.
                Dim strReq2 As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Network</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, strReq)

                Me.myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", strReq2)
                Dim strRes As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", _SendTimeout, _RecvTimeout, strReq2)
                Me.myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", strRes)

                Me.m_Response = strRes
                If CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    Me.log("WriteAndroidPanelPermanentSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions from building the message or from the request are logged as a failed
                ' write and give False.
                Me.log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try
        End Function

#Region "デリゲート定義"
        ''' <summary>
        ''' Callback signature that takes a single status string.
        ''' </summary>
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

        ''' <summary>
        ''' Callback signature that takes a host address and a Double progress value.
        ''' </summary>
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

#End Region

#Region "列挙体定義"
        ''' <summary>
        ''' Error codes with implicit values from 0 in declaration order: NO_ERROR is 0 and UNKNOWN
        ''' is last. The bracketed names are escaped identifiers, the same as unbracketed ones, and
        ''' any insertion renumbers every later member.
        ''' </summary>
        Public Enum ESDKLIBERROR
            ''' <remarks>正常終了</remarks>
            NO_ERROR
            ''' <remarks>接続シーケンスエラー</remarks>
            [CONNECT]

            ''' <remarks>ログインシーケンスエラー</remarks>
            [LOGIN]

            ''' <remarks>ボックス所有者変更シーケンスエラー</remarks>
            BOX_CHANGE_OWNER

            ''' <remarks>サポートオプションの取得に失敗</remarks>
            [GET_SUPPORTFUNCTION]

            ''' <remarks>短縮リストの取得に失敗</remarks>
            GETABBR

            ''' <remarks>グループの取得に失敗</remarks>
            GETGROUP

            ''' <remarks>プログラムキーの取得に失敗</remarks>
            GETPROGRAM


            ''' <remarks>スキャンセッティングの取得に失敗</remarks>
            GETSCANSETTING

            ''' <remarks>ファイルサンプルの取得に失敗</remarks>
            GETFILESAMP

            ''' <remarks>ヘッダーフッターの取得に失敗</remarks>
            GETHEADERFOTTER

            ''' <remarks>コンフィグレーションファイルの取得に失敗</remarks>
            GETCONFIG

            ''' <remarks>認証設定の取得に失敗</remarks>
            GETAUTH

            ''' <remarks>認証機能の取得に失敗</remarks>
            GETAUTH_CAPA

            ''' <remarks>ユーザー認証情報の取得に失敗</remarks>
            GETAUTH_USER


            ''' <remarks>個人認証情報の取得に失敗</remarks>
            GETAUTH_USERAUTHDATA

            ''' <remarks>認証デバイス設定の取得に失敗</remarks>
            GETAUTH_DEVICESETTING

            ''' <remarks>ユーザーカウンターの取得に失敗</remarks>
            GETAUTH_USER_COUNTER

            ''' <remarks>集計キー情報の取得に失敗</remarks>
            GETAUTH_TRACK

            ''' <remarks>集計キーカウンターの取得に失敗</remarks>
            GETAUTH_TRACK_COUNTER

            ''' <remarks>BOX設定の取得に失敗</remarks>
            GET_BOX_CONFIG

            ''' <remarks>日付設定の取得に失敗</remarks>
            GET_DATETIME

            ''' <remarks>オプション機能の取得に失敗</remarks>
            GET_OPTION

            ''' <remarks>パネルカウンター（トータル）の取得に失敗</remarks>
            GET_COUNTER_TOTAL

            ''' <remarks>パネルカウンター（サイズ別）の取得に失敗</remarks>
            GET_COUNTER_SIZE

            GET_OPENAPI_VERSION

            '''<remarks>装置運用レベル取得に失敗</remarks>
            GET_OPERATION_LEVEL

            '''<remarks>セキュリティ設定取得失敗</remarks>
            GET_SECURITY

            '''<remarks>パワー設定取得失敗</remarks>
            GET_POWER

            '''<remarks>週間タイマー取得失敗</remarks>
            GET_WEEKLYTIMER

            '''<remarks>稼動日設定取得失敗</remarks>
            GET_WORKINGDAY

            '''<remarks>保存データ配信許可取得失敗</remarks>
            GET_REFERLICENCESETTING

            '''<remarks>ネットワーク設定取得失敗</remarks>
            GET_NETWORKSETTING

            '''<remarks>ボックスデータ取得失敗</remarks>
            GET_BOX

            '''<remarks>Androidパネル取得失敗</remarks>
            GET_ANDROIDPANEL

            ''' <remarks>短縮リストの登録に失敗</remarks>
            [REGIST_ABBR]

            ''' <remarks>グループの登録に失敗</remarks>
            REGIST_GROUPABBR

            ''' <remarks>プログラムキーの登録に失敗</remarks>
            [REGIST_PROGRAMKEY]


            ''' <remarks>スキャンセッティングの登録に失敗</remarks>
            [REGIST_SCANSETTING]

            ''' <remarks>認証設定のアップデートに失敗</remarks>
            SET_AUTHSETTING

            ''' <remarks>認証デバイス設定のアップデートに失敗</remarks>
            [SET_AUTHDEVICESETTING]

            ''' <remarks>ユーザー認証情報の登録に失敗</remarks>
            SET_USERAUTH

            ''' <remarks>ユーザーカウンターのアップデートに失敗</remarks>
            SET_USERAUTH_COUNTER

            ''' <remarks>ユーザーカウンタークリアに失敗</remarks>
            SET_USERAUTH_COUNTER_CLEAR


            ''' <remarks>個人認証情報の更新に失敗</remarks>
            SET_USERAUTH_DATA

            ''' <remarks>個人認証情報の削除に失敗</remarks>
            DELETE_USERAUTH_DATA


            ''' <remarks>集計キー情報の更新に失敗</remarks>
            SET_TRACK

            ''' <remarks>集計キーカウンターの更新に失敗</remarks>
            SET_TRACK_COUNTER

            ''' <remarks>集計キーカウンタークリアに失敗</remarks>
            SET_TRACK_COUNTER_CLEAR

            ''' <remarks>日付設定の更新に失敗</remarks>
            SET_DATETIME

            ''' <remarks>永続FAX設定の登録に失敗</remarks>
            SET_PERMANENTFAX

            '''<remarks>保存データ配信許可登録失敗</remarks>
            SET_REFERLICENCESETTING

            ''' <remarks>デバイス間の設定不整合エラー</remarks>
            [DEVICE_CINFIG_CONFLICT]

            ''' <remarks>短縮リストの削除に失敗</remarks>
            [DELETE_ABBR]

            ''' <remarks>グループの削除に失敗</remarks>
            DELETE_GROUP_ABBR

            ''' <remarks>プログラムキーの削除に失敗</remarks>
            [DELETE_PROGRAMKEY]

            ''' <remarks>ユーザーの削除に失敗</remarks>
            DELETE_USER

            ''' <remarks>集計キーの削除に失敗</remarks>
            [DELETE_TRACK]


            ''' <remarks>個人認証データ衝突エラー</remarks>
            CONFLICT_AUTHDATA

            ''' <remarks>既存の認証サーバーが存在するデバイス追加失敗エラー</remarks>
            [CONFLICT_AUTHSERVER]

            ''' <remarks>認証方式の変更による更新の不備</remarks>
            [CONFLICT_AUTHMODE_CHANGE]

            ''' <remarks>セキュリティモード不整合</remarks>
            [CONFLICT_SECURITY_MODE]

            ''' <remarks>機種が異なるDSとの登録を拒否</remarks>
            CONFLICT_MARKETAREA

            ''' <remarks>ユーザーボックス所有者変更失敗</remarks>
            [CHANGE_BOX_OWNER]

            ''' <remarks>公用ユーザボックスの作成に失敗</remarks>
            CREATE_BOX_PUBLIC

            ''' <remarks>個人ユーザボックスの作成に失敗</remarks>
            CREATE_BOX_PRIVATE

            ''' <remarks>デバイスのバックアップ取得に失敗</remarks>
            [SAVE_BACKUP_ERROR]

            ''' <remarks>ユーザーキャンセル</remarks>
            USER_CANCEL

            ''' <remarks>デバイスロック</remarks>
            DEVICE_LOCK

            ''' <remarks>非対応デバイス</remarks>
            NOT_SUPPORT_DEVICE


            ''' <remarks>未定義のエラー</remarks>
            UNKNOWN
        End Enum

        ''' <summary>
        ''' Two options with values 0 and 1; the shown code does not use them.
        ''' </summary>
        Public Enum EUserBoxDeleteOption
            E_Public
            E_Delete
        End Enum

#Region "漏洩対策時の電源ONジョブ実行不可印刷制限追加"

        ''' <summary>
        ''' Audit log states with values 0 through 3 in declaration order.
        ''' </summary>
        Protected Enum EAuditLogStatus
            Full
            NearFull
            Normal
            Unknown
        End Enum

#End Region



#End Region

    End Class
End Namespace

Namespace Data

    ''' <summary>
    ''' 誤り個所のデータを送るクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDetail
        ''' <summary>
        ''' Set in the constructor, so a new CDetail always starts with a non-Nothing Result.
        ''' </summary>
        Public Result As CResult

        Public Sub New()
            Me.Result = New CResult
        End Sub


    End Class

    ''' <summary>
    ''' エラーコード（Fault）
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("Fault")> _
    Public Class CFault
        ''' <summary>
        ''' With XmlRoot, XmlSerializer maps a Fault element onto this class, and each public field
        ''' maps by default to a child element of the same name; a missing element leaves its field
        ''' Nothing.
        ''' </summary>
        Public faultcode As String
        Public faultstring As String
        ''' <summary>
        ''' The inline initializer runs on construction, including deserialization, so detail stays
        ''' non-Nothing when the Fault element has no detail child.
        ''' </summary>
        Public detail As New CDetail
    End Class

    Public Class CResult
        ''' <summary>
        ''' Plain string fields mapped by name to child elements; any element absent from the reply
        ''' leaves its field Nothing.
        ''' </summary>
        Public ResultInfo As String
        Public FaultRequest As String
        Public ErrorDetails As String
        Public ErrorDescription As String

    End Class
End Namespace
