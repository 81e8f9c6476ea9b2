' Sends address-book photos, program-key S/MIME certificates, user authentication deletions, and
' package uploads of user authentication data and address-book S/MIME data to the target device
' through m_Req.Request. Every request carries m_AuthKey and m_LockKey, so both must already be
' set. Each response is kept in m_Response, and a NACK response is parsed into m_Fault and passed
' to GetOpenApiError. The photo, certificate and deletion methods send one request per eligible
' item and stop at the first failure; items already accepted stay written. The two package methods
' instead send one CSV attachment, increment m_FileID, and record the item list for that ID in
' m_HashTableFileID. Each public method returns True without sending anything when the device
' lacks the feature.
Option Strict On

Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.RequestFunctions.CommonEnums
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.ApplicationInstallation
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Connection
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Authentication.EntryFile
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Copy
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.EcoSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.QueueConfig
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Print
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AutoSleep
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Api
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.FunctionPermission

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "変数宣言"

#Region "設定変数"
#End Region

#Region "設定取得変数"
    ''作業対象機器設定変数

#End Region

#Region "各オブジェクト"
    ''リクエスト用オブジェクト
#End Region

#Region "共通部品"
    ''レスポンス文字列
    ''認証キー
    ''Lockキー
    '' oap version
    '' message namespace
    '' fault
    ''作業フォルダ

    '' Logger

#End Region

#Region "カスタムイベント・デリゲート宣言"

    '' HashTable for FileID
    ''(ItemName, id) 

#End Region

#End Region

#Region "Write APIメソッド"

    ''' <summary>
    ''' Sends the photo of each Appended or Modified abbreviation entry as its own
    ''' AppReqSetPhotoData request, with the photo bytes in a temporary attachment file. It returns
    ''' True when all eligible entries are acknowledged, when there are none, or when the feature is
    ''' unsupported. It returns False at the first NACK or exception; entries sent before that are
    ''' not rolled back.
    ''' </summary>
    Public Function WriteAbbrPhotoData(ByVal abbrList As CAbbrCollection) As Boolean
        Dim MethodName As String = "WriteAbbrPhoto"       '自メソッド名
        Dim FaultDetail As String = ""        'エラー内容
        Dim status As String
        Dim strStatus2 As String
        Dim attachFile As String = Nothing
        Dim xmlDoc As String
        Dim res As String
        Dim dSize As Integer

        Dim sendConfig As CAbbr
        Dim photoData As String

        ' An unsupported feature counts as success, so the caller's sequence continues rather than
        ' failing.
        If (Not isSupportAbbr()) Then
            Return True
        End If

        If (Not isSupportPhotoData()) Then
            Return True
        End If

        ' These two values are passed unchanged to every m_Req.Request call in this method.
        Dim Timeout As Integer = 0
        Dim TimeoutMsec As Integer = 1000
        Dim attachatta As Boolean = False
        Dim count As Integer = 0

        status = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")

        strStatus2 = "/" + abbrList.Count.ToString        ' デバイス数ステータス

        Try
            Dim intDevice As Integer       ' Deviceループカウンタ
            For intDevice = 0 To abbrList.Count - 1

                sendConfig = abbrList(intDevice)
                ' Only the photo's own edit flag decides eligibility, and there is no Case Else,
                ' so entries with any other flag are skipped without a request or progress event.
                Select Case sendConfig.SendConfiguration.AddressInfo.PhotoEditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        photoData = sendConfig.SendConfiguration.AddressInfo.PhotoData

                        ' 写真データが設定されていれば、処理対象
                        If (photoData IsNot Nothing AndAlso photoData.Length > 0) Then

                            ' The counter uses the list index, not the number sent. If only
                            ' entries 2 and 5 carry photos, the messages read "2/5" and "5/5".
                            RaiseEvent NowExcutingStatus(status & CStr(intDevice + 1) & strStatus2)

                            ' The random suffix from m_rnd gives repeated sends distinct file
                            ' names. For example, AbbrNo 12 and a random value of 4711 produce
                            ' "abbrphototemp_124711.bin" in m_DataFolder.
                            attachFile = String.Format(m_DataFolder + "\abbrphototemp_{0}{1}.bin", _
                                                       sendConfig.AbbrNo, m_rnd.Next())
                            ' The photo string is written to the attachment file, and dSize is
                            ' then sent as PhotoSize in the XML below, so the file must exist
                            ' before the request.
                            CMessageUtility.MakeAttachDataFile( _
                                                                attachFile, _
                                                                photoData, _
                                                                dSize)
                            'XML作成
                            xmlDoc = _
                            String.Format( _
                            "<AppReqSetPhotoData>" + _
                            "<OperatorInfo>" + _
                                "<AuthKey>{0}</AuthKey>" + _
                            "</OperatorInfo>" + _
                            "<LockKey>{1}</LockKey>" + _
                            "<AddressKind>Public</AddressKind>" + _
                            "<AddressNo>{2}</AddressNo>" + _
                            "<PhotoSize>{3}</PhotoSize>" + _
                            "</AppReqSetPhotoData>", _
                                           m_AuthKey, m_LockKey, _
                            sendConfig.AbbrNo, _
                            dSize
                            )
                            ' This tells m_Req.Request to send the attachment file along with the
                            ' XML.
                            attachatta = True
                            ' Only the log copy has the AuthKey masked, by replacing the exact
                            ' element text; the request itself still carries the real key.
                            myLogger.XmlLog("WriteAbbrPhotoData_In", xmlDoc.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                            'リクエスト送信
                            ' メッセージ送受信
                            res = m_Req.Request("AppReqSetPhotoData", _
                                        Timeout, TimeoutMsec, xmlDoc, attachFile, attachatta)

                            myLogger.XmlLog("WriteAbbrPhotoData_Out", res)

                            ' The raw response is kept after the method returns, so callers can
                            ' inspect the last device reply.
                            m_Response = res

                            myLogger.log(attachFile, "WriteAbbrPhotoData_AttachmentFile")

                            ' 添付フォルダの消去
                            Try
                                ' The file is removed right after each request so only one
                                ' temporary file exists at a time; delete errors are ignored. The
                                ' Finally block retries the last path, because attachFile still
                                ' holds it.
                                If (System.IO.File.Exists(attachFile)) Then
                                    System.IO.File.Delete(attachFile)
                                End If
                            Catch ex As Exception

                            End Try

                            ' On an ACK the entry is counted and logged under the "Photo" resource
                            ' text.
                            If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                                count += 1
                                log(MethodName, True, CResourceUtility.GetResourceMessage("Photo"))
                            Else

                                Try
                                    ' Parsing runs inside its own Try so a malformed response
                                    ' cannot turn a NACK into the exception path. If GetFault
                                    ' throws, m_Fault keeps whatever value it held before.
                                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception

                                End Try

                                FaultDetail = ""
                                If (m_Fault IsNot Nothing) Then
                                    FaultDetail = m_Fault.detail.Result.ErrorDetails
                                End If

                                'Error log and return false.
                                log(MethodName, False, CResourceUtility.GetResourceMessage("Photo"))
                                ' Returning here skips the remaining entries; the Finally block
                                ' still runs.
                                Return False
                            End If
                        End If
                End Select
            Next
            ' Reached when every eligible entry was acknowledged, including the case of an empty
            ' list or no eligible entries.
            Return True
        Catch ex As Exception
            'Error log and return false.
            Dim events As String = ex.Message
            ' Only the word "Exception" is logged, not the exception's message.
            log(MethodName, False, "Exception")
            Return False
        Finally
            ' Finally runs on every exit, including the early returns. If no file was ever made,
            ' attachFile is Nothing, and File.Exists returns False for Nothing, so nothing is
            ' deleted.
            Try
                If (System.IO.File.Exists(attachFile)) Then
                    System.IO.File.Delete(attachFile)
                End If
            Catch ex As Exception

            End Try
        End Try
    End Function
    ''' <summary>
    ''' Sends the S/MIME certificate of each Appended or Modified program key as an AppReqSetSMime
    ''' request with AddressType ProgramKey. The keys come from m_targetDevice's program key
    ''' collection, not from a parameter. executedCount receives the number of acknowledged keys on
    ''' every exit, including failures and exceptions.
    ''' </summary>
    Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        Dim MethodName As String = "WriteProgramKeySmime"       '自メソッド名
        Dim FaultDetail As String = ""        'エラー内容
        Dim attachFile As String = Nothing
        Dim xmlDoc As String
        Dim res As String
        Dim dSize As Integer

        Dim sendConfig As CProgramKey
        Dim CertData As String
        ' Both the program key feature and S/MIME for program keys must be supported; otherwise
        ' the method returns True with executedCount untouched, because the Try has not been
        ' entered yet.
        If (Not isSupportProgramKey()) Then
            Return True
        End If

        If (Not isSupportSetSmimeForProramKey()) Then
            Return True
        End If

        Dim Timeout As Integer = 0
        Dim TimeoutMsec As Integer = 1000
        Dim attachatta As Boolean = False
        Dim count As Integer = 0

        MethodName = "WriteProgramKeySmime"
        Try
            Dim intDevice As Integer       ' Deviceループカウンタ
            ' Eligibility uses the program key's own EditFlag, unlike the photo method, which
            ' reads the flag on AddressInfo.
            For intDevice = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1

                sendConfig = m_targetDevice.DeviceData.Address.ProgramKeyCollection(intDevice)
                If (sendConfig.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                           sendConfig.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                    ' Keys whose certificate data is Nothing or empty are skipped even when they
                    ' are flagged as edited.
                    CertData = sendConfig.SendConfiguration.AddressInfo.CertificationData

                    ' 証明書データが設定されていれば、処理対象
                    If (CertData IsNot Nothing AndAlso CertData.Length > 0) Then

                        ' The name is built the same way as in the photo method, from KeyNo plus a
                        ' random value, under m_DataFolder.
                        attachFile = String.Format(m_DataFolder + "\progrcerttemp_{0}{1}.bin", _
                                                   sendConfig.KeyNo, m_rnd.Next())
                        CMessageUtility.MakeAttachDataFile( _
                                                            attachFile, _
                                                            CertData, _
                                                            dSize)
                        'XML作成
                        xmlDoc = _
                        String.Format( _
                        "<AppReqSetSMime>" + _
                        "<OperatorInfo>" + _
                        "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<LockKey>{1}</LockKey>" + _
                        "<AddressType>ProgramKey</AddressType>" + _
                        "<AddressNo>{2}</AddressNo>" + _
                        "<CertSize>{3}</CertSize>" + _
                        "</AppReqSetSMime>", _
                                       m_AuthKey, m_LockKey, _
                        sendConfig.KeyNo, _
                        dSize
                        )
                        attachatta = True
                        ' The AuthKey is masked only in the logged copy, as in the other methods.
                        myLogger.XmlLog("WriteProgramKeySmime_In", xmlDoc.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                        'リクエスト送信
                        ' メッセージ送受信
                        res = m_Req.Request("AppReqSetSMime", _
                                    Timeout, TimeoutMsec, xmlDoc, attachFile, attachatta)

                        myLogger.XmlLog("WriteProgramKeySmime_Out", res)

                        m_Response = res

                        ' The attachment path is logged before the file is deleted below.
                        myLogger.log(attachFile, "WriteProgramKeySmime_AttachmentFile")


                        ' 添付フォルダの消去
                        Try
                            ' Immediate deletion keeps at most one certificate file on disk;
                            ' errors are swallowed, and Finally retries the last path.
                            If (System.IO.File.Exists(attachFile)) Then
                                System.IO.File.Delete(attachFile)
                            End If
                        Catch ex As Exception

                        End Try

                        ' Successes are logged with the key number and counted for executedCount.
                        If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                            count += 1
                            log(MethodName, True, sendConfig.KeyNo)
                        Else

                            ' A fault-parsing error is swallowed so that the NACK still ends in a
                            ' False return.
                            Try
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try

                            FaultDetail = ""
                            If (m_Fault IsNot Nothing) Then
                                FaultDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            'Error log and return false.
                            log(MethodName, False, sendConfig.KeyNo)
                            ' Because the count is copied in Finally, the caller still learns how
                            ' far it got. For example, if keys 1 and 2 are acknowledged and key 3
                            ' is refused, executedCount is 2.
                            Return False
                        End If
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            'Error log and return false.
            log(MethodName, False, "Exception")
            Return False
        Finally
            ' This assignment runs before the file cleanup, so it happens even if the cleanup
            ' itself fails.
            executedCount = count
            Try
                If (System.IO.File.Exists(attachFile)) Then
                    System.IO.File.Delete(attachFile)
                End If
            Catch ex As Exception

            End Try
        End Try
    End Function
    ''' <summary>
    ''' For each user in the collection whose AuthNo is numeric and matches a user on the target
    ''' device, sends AppReqDeleteUserAuthData with the device's auth method and the user's
    ''' AuthDataArea. No attachment is used. It returns False at the first NACK or exception and
    ''' True otherwise, including for an empty collection.
    ''' </summary>
    Public Function DeleteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

        Dim MethodName As String = "DeleteUserAuthData"       '自メソッド名
        Dim FaultDetail As String = ""        'エラー内容
        Dim status As String
        Dim strStatus2 As String
        Dim xmlDoc As String
        Dim res As String
        Dim AuthNo As Integer

        Dim DeviceAuthMethod As String
        Dim sendConfig As CUserInfo
        Dim deviceConfig As CUserInfo

        If (Not isSupportUser()) Then
            Return True
        End If

        If (Not isSupportAuthDevice()) Then
            Return True
        End If

        Dim DeviceType As CAuthDeviceSetting.AuthDataTypeEnum
        ' This value is replaced for each user inside the loop before it is used.
        DeviceType = GetAuthDataType()

        Dim DataType As CUserAuthData.AuthDataTypeEnum
        Dim Timeout As Integer = 0
        Dim TimeoutMsec As Integer = 1000
        Dim DeviceLength As Integer = 100
        Dim count As Integer = 0

        MethodName = "DeleteUserAuthData"
        status = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")

        strStatus2 = "/" + _UserInfoCollection.Count.ToString        ' デバイス数ステータス

        DataType = CUserAuthData.AuthDataTypeEnum.None
        AuthNo = 0
        Try
            Dim intDevice As Integer       ' Deviceループカウンタ
            For intDevice = 0 To _UserInfoCollection.Count - 1
                sendConfig = _UserInfoCollection(intDevice)
                DeviceAuthMethod = ""

                ' The AuthNo text must parse as an Integer. For example, "12" gives 12, while ""
                ' or "A1" skips the user silently, with no request and no failure.
                If Integer.TryParse(sendConfig.AuthUserSetting.AuthNo, AuthNo) = False Then
                    Continue For
                End If

                ' The user is looked up in the device's B01 authentication data by number; users
                ' the device does not hold are skipped, since there is nothing to delete.
                deviceConfig = m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(AuthNo)
                If deviceConfig Is Nothing Then
                    Continue For
                End If
                ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                DeviceType = ConvertAuthDataType(GetAuthDataType(), deviceConfig.UserAuthData.AuthDataType)

                ' Biometric maps to "BiometricAuth", and each listed card type maps to "CardAuth".
                ' Any other converted type leaves the method empty.
                Select Case DeviceType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        DeviceAuthMethod = "BiometricAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        DeviceAuthMethod = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        DeviceAuthMethod = "CardAuth"
                    Case Else
                End Select

                ' An unmapped type skips the user without a request, so that user is neither
                ' counted nor failed.
                If DeviceAuthMethod.Equals("") Then
                    Continue For
                End If
                ' The progress text uses the collection index, so skipped users still advance the
                ' numbering.
                RaiseEvent NowExcutingStatus(status + CStr(intDevice + 1) + strStatus2)
                'XML作成
                xmlDoc = _
                String.Format( _
                "<AppReqDeleteUserAuthData>" + _
                    "<OperatorInfo>" + _
                        "<AuthKey>{0}</AuthKey>" + _
                    "</OperatorInfo>" + _
                    "<LockKey>{1}</LockKey>" + _
                    "<AuthNo>{2}</AuthNo>" + _
                    "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + _
                    "<AuthDataArea>{4}</AuthDataArea>" + _
                "</AppReqDeleteUserAuthData>", _
                   m_AuthKey, m_LockKey, _
                    sendConfig.AuthUserSetting.AuthNo, _
                  DeviceAuthMethod, _
                  sendConfig.UserAuthData.AuthDataArea)

                ' The AuthKey is masked only in the log text.
                myLogger.XmlLog("DeleteUserAuthData_In", xmlDoc.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                'リクエスト送信
                ' メッセージ送受信
                res = m_Req.Request("AppReqDeleteUserAuthData", _
                            Timeout, TimeoutMsec, xmlDoc)

                myLogger.XmlLog("DeleteUserAuthData_Out", res)

                m_Response = res

                ' Acknowledged deletions are logged by user name.
                If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                    count = count + 1
                    log(MethodName, True, sendConfig.AuthUserSetting.UserName)
                Else

                    ' As in the other methods, a fault-parsing error is swallowed so that the
                    ' failure path always returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try

                    FaultDetail = ""
                    If (m_Fault IsNot Nothing) Then
                        FaultDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    'Error log and return false.
                    log(MethodName, False, sendConfig.AuthUserSetting.UserName)
                    ' Users after this one are not processed; deletions already acknowledged
                    ' remain in effect.
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            'Error log and return false.
            log(MethodName, False, "Exception")
            Return False
        Finally
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Reads the biometric device type from the target device's B01 permanent admin settings for
    ''' the user-auth package builder. A Nothing anywhere in this property chain throws, and because
    ''' the call sits inside the caller's Try, that ends in a False return.
    ''' </summary>
    Protected Function GetBioType() As String
        Return m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
    End Function

#Region "ユーザー認証情報書込シーケンス"

    ''' <summary>
    ''' Builds one CSV package holding every user's authentication data and sends it in a single
    ''' AppReqSetPackageData request under a new file ID. Afterwards it records, under that ID in
    ''' m_HashTableFileID, the item list the package builder produced. It returns True on ACK, when
    ''' the feature is unsupported, or when there is nothing to send.
    ''' </summary>
    Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

        If (Not isSupportUser()) Then
            Return True
        End If

        If Not isSupportAuthDevice() Then
            Return True
        End If

        ' Nothing or an empty collection returns before m_FileID is incremented, so no ID is used
        ' up.
        If (_UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0) Then
            Return True
        End If

        ' 対象デバイスタイプを取得する
        Dim _DeviceAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        Dim _DeviceAuthDataType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
        Dim _AuthDataList As Hashtable
        Dim _hAuthDataLists As Hashtable

        Dim AutoNoStart As Integer = 0
        Dim AutoNoEnd As Integer = 0

        Dim Timeout As Integer = 0
        Dim TimeoutMsec As Integer = 1000

        Dim ret As Boolean = True

        Dim sendData As New CAppReqSetPackageData

        ' The temporary package file name is fixed up front so the Finally block can always delete
        ' it.
        Dim attachfile As String = getAttachFileName("tmppkgz0")
        _AuthDataList = New Hashtable
        _hAuthDataLists = New Hashtable

        Try
            sendData.OperatorInfo.AuthKey = m_AuthKey
            sendData.LockKey = m_LockKey

            ' A biometric device requests BiometricAuthData, and every other type except None
            ' requests CardAuthData. None returns True before m_FileID changes; Finally still
            ' runs.
            Select Case _DeviceAuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    sendData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                    Return True
                Case Else
                    sendData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
            End Select

            ' The report settings carry this host's address and the current callback port.
            sendData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            sendData.ReportInfo.Address = m_MyAddress
            sendData.ReportInfo.PortNo = m_CurrentCallbackPort
            sendData.Operation = CAppReqSetPackageData.OperationEnum.Add
            sendData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            sendData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' FileIDのカウントアップ
            m_FileID += 1
            ' The ID is incremented before the send and is not undone on failure. For example, if
            ' m_FileID was 3, this request uses 4, and the record goes into m_HashTableFileID(4).
            sendData.FileID = m_FileID

            '新しいパス形式向け
            Dim xmlDoc As String = CXmlSerializeUtility.GetSerializedXml(sendData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' Writes the CSV attachment and fills _AuthDataList. The XML has already been
            ' serialized and has no size field, so building the XML before the file is fine.
            CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString(), _
                                                                       m_OapVersion.Minor.ToString(), _
                                                                       m_ProductName, _
                                                                       attachfile, _
                                                                       _UserInfoCollection, _
                                                                       _DeviceAuthDataType, _
                                                                       _DeviceAuthDataType2, _
                                                                       GetBioType(), _
                                                                       _AuthDataList)

            ' The AuthKey is masked only in the log copy.
            myLogger.XmlLog("WriteUserAuthDataByPackage_In", xmlDoc.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
            'リクエスト送信
            ' メッセージ送受信
            Dim response As String = m_Req.Request("AppReqSetPackageData", _
                        Timeout, TimeoutMsec, xmlDoc, attachfile, ret)

            myLogger.XmlLog("WriteUserAuthDataByPackage_Out", response)

            m_Response = response

            myLogger.log(attachfile, "WriteUserAuthDataByPackage_AttachmentFile")
            ' The list is filed under the "SetUserAuthDataMsg" key and stored before the ACK
            ' check, so the ID has an entry even when the device refuses the package. The indexer
            ' assignment replaces any existing entry for the same ID.
            _hAuthDataLists.Add("SetUserAuthDataMsg", _AuthDataList)
            m_HashTableFileID(m_FileID) = _hAuthDataLists

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("UserAuthData"))
            Else
                ' faultパース
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            End If

            Return True

        Catch ex As Exception
            ' This logs the same failure message as a NACK, so the log does not tell the two cases
            ' apart.
            log("SetPackageData", False, GetMessageResource("UserAuthData"))
            Return False
        Finally
            ' The package file is removed on every exit, including the early return for a device
            ' of type None.
            If (IO.File.Exists(attachfile)) Then
                IO.File.Delete(attachfile)
            End If
        End Try


    End Function

#End Region

#Region "アドレス帳SMime書込シーケンス"
    ''' <summary>
    ''' アドレス帳Smime書込
    ''' </summary>
    ''' <param name="SMimeList">書込データ</param>
    ''' <returns>boolean</returns>
    ''' <remarks>[KDD_2012_003]</remarks>
    Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As CSMimeSettingList) As Boolean
        ' Only address-book support is checked; there is no separate S/MIME capability check.
        If Not isSupportAbbr() Then
            Return True
        End If
        ' Nothing or an empty list returns before a file ID is consumed.
        If (SMimeList Is Nothing OrElse SMimeList.Count = 0) Then
            Return True
        End If

        Dim _AuthDataList As Hashtable
        Dim _hAuthDataLists As Hashtable

        Dim AutoNoStart As Integer = 0
        Dim AutoNoEnd As Integer = 0

        Dim Timeout As Integer = 0
        Dim TimeoutMsec As Integer = 1000

        Dim ret As Boolean = True

        Dim sendData As New CAppReqSetPackageData

        ' A different prefix from the user-auth package keeps the two temporary files apart.
        Dim attachfile As String = getAttachFileName("tmppkgsa0")
        _AuthDataList = New Hashtable
        _hAuthDataLists = New Hashtable

        Try
            sendData.OperatorInfo.AuthKey = m_AuthKey
            sendData.LockKey = m_LockKey
            ' The fields are the same as in the user-auth package except for this item. Reporting
            ' uses the same host address and callback port.
            sendData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
            sendData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            sendData.ReportInfo.Address = m_MyAddress
            sendData.ReportInfo.PortNo = m_CurrentCallbackPort
            sendData.Operation = CAppReqSetPackageData.OperationEnum.Add
            sendData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            sendData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' FileIDのカウントアップ
            m_FileID += 1
            ' Each S/MIME package takes the next shared m_FileID, so user-auth and S/MIME uploads
            ' never share an ID.
            sendData.FileID = m_FileID

            ' XMLの作成処理
            '新しいパス形式向け
            Dim xmlDoc As String = CXmlSerializeUtility.GetSerializedXml(sendData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' The builder gets the device's current abbreviation collection along with SMimeList,
            ' and it fills _AuthDataList for recording under the file ID.
            CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString(), _
                                                                       m_OapVersion.Minor.ToString(), _
                                                                       m_ProductName, _
                                                                       attachfile, _
                                                                       SMimeList, _
                                                                       m_targetDevice.DeviceData.Address.AbbrCollection, _
                                                                       _AuthDataList)
            myLogger.XmlLog("WriteAbbrSmimeByPackage_In", xmlDoc.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
            'リクエスト送信
            ' メッセージ送受信

            Dim response As String = m_Req.Request("AppReqSetPackageData", _
                        Timeout, TimeoutMsec, xmlDoc, attachfile, ret)

            myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", response)

            m_Response = response

            ' The list is recorded under "SetSMimeMsg" before the ACK check, so a refused package
            ' still has its entry for this ID.
            _hAuthDataLists.Add("SetSMimeMsg", _AuthDataList)
            m_HashTableFileID(m_FileID) = _hAuthDataLists

            myLogger.log(attachfile, "WriteAbbrSmimeByPackage_AttachmentFile")

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("AbbrSmime"))
            Else
                ' faultパース
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                ' GetFault is outside any inner Try, so a parse error goes to the Catch below and
                ' returns False.
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Unlike the user-auth package method, the exception path returns False without
            ' writing a log entry.
            Return False
        Finally
            ' The temporary package is deleted on every exit.
            If (IO.File.Exists(attachfile)) Then
                IO.File.Delete(attachfile)
            End If
        End Try
    End Function
#End Region
End Class
End Namespace
