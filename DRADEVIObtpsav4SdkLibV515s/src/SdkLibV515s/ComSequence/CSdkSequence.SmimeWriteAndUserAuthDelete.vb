' Uploads address-book photos, S/MIME certificates and user authentication data to the target
' device, and deletes users' authentication data there, all as XML requests sent through
' m_Req.Request. The per-item methods (photo, program-key certificate, user-auth delete) send one
' request per qualifying entry and stop at the first non-ACK reply. The package methods send a
' single AppReqSetPackageData request with a generated CSV attachment. Each package method also
' takes the next value of the shared m_FileID counter and stores a hashtable under that ID in
' m_HashTableFileID. Every request embeds m_AuthKey and m_LockKey, so those members must hold
' valid keys before any method here is called. Every reply is kept in m_Response, and a fault
' reply is parsed into m_Fault before the method returns False.
Imports System.Web.Services.Protocols
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports System.Threading

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.SystemApplicationException
Imports System.Net.NetworkInformation
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent

Namespace SdkLibV515s.ComSequence


    Partial Public MustInherit Class CSdkSequence

#Region "Member Variables"
        '現在通信中のポート設定

        '対象機器

        ' Openapiリクエスト用実インスタンス

        'GETのResponseを押さえるためのメンバー変数です

        'AuthKey

        ' LockKey

        'バージョン

        'ネームスペース

        '例外発生元ステータスのWrap

        'データファルダパス

        'ロギング用

        'SetPackageData用File_ID

#End Region

#Region "Function"

#Region "Write"

        ''' <summary>
        '''短縮宛先の顔写真登録処理
        ''' </summary>
        ''' <param name="abbrList">短縮宛先情報</param>
        ''' <returns>実効結果</returns>
        Public Function WriteAbbrPhotoData(ByVal abbrList As Bt.Psa.V4.DataObjectV515s.Device.Address.CAbbrCollection) As Boolean

            '機能サポートチェック
            If Not isSupportAbbr() Then
                ' An unsupported feature counts as success with nothing sent, so a caller chaining
                ' these writes moves on to the next step.
                Return True
            End If

            '短縮宛先顔写真：送信設定情報/共通情報/顔写真
            If Not isSupportPhotoData() Then
                Return True
            End If

            ' Passed to Request in the attachment-flag position; it is set to True before each
            ' send because every photo request carries a file.
            Dim pendingFlag As Boolean = False

            Dim timeout As Integer = 0
            ' The same timeout and retry values are passed to every request in this file.
            Dim retryCount As Integer = 1000

            ' Starts as Nothing so the Finally block can tell whether any temporary file was ever
            ' created.
            Dim attachFile As String = Nothing
            Dim base64photo As String
            ' Whatever MakeAttachDataFile leaves here is sent as PhotoSize, so the size in the
            ' request matches the file that is attached.
            Dim secureSize As Integer

            Dim appResponse As String
            Dim appRequest As String

            '実効処理カウント
            Dim executedCount = 0

            '設定対象情報は変更可能フラグ==変更を許可されており、人のみの場合のみ処理を実施する。
            Dim item As Device.Address.CAbbr

            Dim retValue As Boolean

            'イベント処理用
            Dim Msg As String = Logger.CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
            Dim strTotal As String
            ' Progress text is the message plus "position/total"; for the third of five entries
            ' the event carries Msg & "3/5".
            strTotal = "/" & abbrList.Count

            Try
                '名前順で処理
                For index As Integer = 0 To abbrList.Count - 1
                    ' Entries are sent in collection order, so on a failure every earlier entry
                    ' has already been applied on the device.
                    item = abbrList.Item(index)
                    '変更可能フラグ
                    Select Case item.SendConfiguration.AddressInfo.PhotoEditFlag
                        ' Only photos flagged Modified or Appended are uploaded; every other flag
                        ' falls to Case Else and the entry is skipped.
                        Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                            '顔写真情報
                            base64photo = item.SendConfiguration.AddressInfo.PhotoData

                            '指定が無い場合はスキップ
                            If base64photo Is Nothing OrElse base64photo.Length <= 0 Then
                                ' An entry with no photo is skipped before the progress event, so
                                ' it is neither reported nor counted.
                                Continue For
                            End If

                            'イベント
                            RaiseEvent NowExcutingStatus(Msg & (index + 1).ToString & strTotal)

                            '添付ファイルは一時ファイルのフルパスにする
                            attachFile = String.Format(m_DataFolder & "\abbrphototemp_{0}{1}.bin", item.AbbrNo, m_rnd.Next())

                            'データ作成
                            Utility.CMessageUtility.MakeAttachDataFile(attachFile, base64photo, secureSize)

                            ' リクエストメッセージ生成
                            appRequest = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>", m_AuthKey, m_LockKey, item.AbbrNo, secureSize)

                            ' 添付ファイルの有無
                            pendingFlag = True

                            'ログ
                            myLogger.XmlLog("WriteAbbrPhotoData_In", appRequest)

                            ' メッセージ送信～受信
                            appResponse = m_Req.Request("AppReqSetPhotoData", timeout, retryCount, appRequest, attachFile, pendingFlag)

                            'ログ
                            myLogger.XmlLog("WriteAbbrPhotoData_Out", appResponse)

                            ' m_Response always holds the raw reply to the most recent request,
                            ' whether it succeeded or not.
                            m_Response = appResponse

                            '添付ファイル
                            myLogger.log(attachFile, "WriteAbbrPhotoData_AttachmentFile", "")

                            '添付ファイル削除
                            Try
                                ' The temp file is deleted right after its request so the loop
                                ' never leaves more than one file; the Finally block covers the
                                ' exception path.
                                If IO.File.Exists(attachFile) Then
                                    File.Delete(attachFile)
                                End If
                            Catch ex As Exception

                            End Try

                            'アサートされた場合、次のパラメータへ
                            If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                                '実効件数カウント
                                executedCount = executedCount + 1
                                log("WriteAbbrPhoto", True, Logger.CResourceUtility.GetResourceMessage("Photo"))
                            Else
                                'Fault

                                Dim errorDetail As String = ""
                                ' Errors while parsing the fault are swallowed so that a bad reply
                                ' still ends in the logged False return below, not in the outer
                                ' Catch.
                                Try
                                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                If Not m_Fault Is Nothing Then
                                    errorDetail = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("WriteAbbrPhoto", False, Logger.CResourceUtility.GetResourceMessage("Photo"))
                                ' The first rejected entry ends the whole run; later entries are
                                ' never sent.
                                Return False
                            End If

                        Case Else

                    End Select
                Next

                ' Also reached when no entry qualified, so an empty or unchanged list returns
                ' True.
                Return True

            Catch ex As Exception
                Dim strErr As String = ex.Message
                log("WriteAbbrPhoto", False, "Exception")
                ' Any exception, including one from Request or from building the file, is logged
                ' generically and reported as False.
                Return False
            Finally
                Try
                    ' attachFile holds only the last path created; earlier files were already
                    ' deleted inside the loop.
                    If attachFile IsNot Nothing AndAlso IO.File.Exists(attachFile) Then
                        File.Delete(attachFile)
                    End If
                Catch ex As Exception
                End Try

            End Try
        End Function

        ''' <summary>
        ''' プログラムキー証明書の登録処理
        ''' </summary>
        ''' <param name="executedCount">実効件数</param>
        ''' <param name="dProgressValue">現在の進捗率の初期値(デフォルトは0)</param>
        Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            '機能サポートチェック
            If Not isSupportProgramKey() Then
                ' Unsupported program keys or certificates mean nothing to do, which counts as
                ' success.
                Return True
            End If

            'プログラムキー用:送信設定情報/共通情報/証明書
            If Not isSupportSetSmimeForProramKey() Then
                Return True
            End If

            Dim pendingFlag As Boolean = False

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 1000

            Dim attachFile As String = Nothing
            Dim base64cert As String
            Dim secureSize As Integer

            Dim appResponse As String
            Dim appRequest As String

            '実効処理カウント
            Dim execCount As Integer = 0
            '設定対象情報は変更可能フラグ==変更を許可されており、人のみの場合のみ処理を実施する。
            Dim programKey As Device.Address.CProgramKey

            Try
                '番号順で処理
                For index As Integer = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                    ' Program keys come from m_targetDevice's address data, not from a parameter,
                    ' and are processed in collection order.
                    programKey = m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(index)

                    '変更可能
                    If programKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified OrElse programKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        '証明書情報
                        base64cert = programKey.SendConfiguration.AddressInfo.CertificationData

                        '指定が無い場合はスキップ
                        If base64cert Is Nothing OrElse base64cert.Length <= 0 Then
                            ' A key with no certificate data is skipped and not counted.
                            Continue For
                        End If

                        '添付ファイルは一時ファイルのフルパスにする
                        attachFile = String.Format(m_DataFolder & "\progrcerttemp_{0}{1}.bin", programKey.KeyNo, m_rnd.Next())

                        'データ作成
                        Utility.CMessageUtility.MakeAttachDataFile(attachFile, base64cert, secureSize)

                        ' リクエストメッセージ生成
                        appRequest = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>ProgramKey</AddressType><AddressNo>{2}</AddressNo><CertSize>{3}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, programKey.KeyNo, secureSize)

                        ' 添付ファイルの有無
                        pendingFlag = True

                        'ログ
                        myLogger.XmlLog("WriteProgramKeySmime_In", appRequest)

                        ' メッセージ送信～受信
                        appResponse = m_Req.Request("AppReqSetSMime", timeout, retryCount, appRequest, attachFile, pendingFlag)

                        'ログ
                        myLogger.XmlLog("WriteProgramKeySmime_Out", appResponse)

                        m_Response = appResponse

                        '添付ファイル
                        myLogger.log(attachFile, "WriteProgramKeySmime_AttachmentFile", "")

                        '添付ファイル削除
                        Try
                            If IO.File.Exists(attachFile) Then
                                File.Delete(attachFile)
                            End If
                        Catch ex As Exception

                        End Try

                        'アサートされた場合、次のパラメータへ
                        If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                            '実効件数カウント
                            execCount = execCount + 1
                            ' The success log records the key number rather than a resource
                            ' message.
                            log("WriteProgramKeySmime", True, programKey.KeyNo)
                        Else
                            'Fault

                            Dim errorDetail As String = ""
                            Try
                                m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If Not m_Fault Is Nothing Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("WriteProgramKeySmime", False, programKey.KeyNo)
                            ' Stops at the first rejected key; executedCount still receives the
                            ' number acknowledged so far through the Finally block.
                            Return False
                        End If
                    End If
                Next

                Return True

            Catch ex As Exception
                log("WriteProgramKeySmime", False, "Exception")
                Return False
            Finally
                ' Assigned in Finally, so the ByRef count is returned on every path; for example,
                ' three keys acknowledged and then a fault gives executedCount = 3 with the result
                ' False.
                executedCount = execCount
                Try
                    If attachFile IsNot Nothing AndAlso IO.File.Exists(attachFile) Then
                        File.Delete(attachFile)
                    End If
                Catch ex As Exception
                End Try
            End Try
        End Function



        ''' <summary>
        ''' For each listed user that exists on the device, sends AppReqDeleteUserAuthData with the
        ''' method kind derived from the device and user auth types; it stops at the first fault.
        ''' </summary>
        Public Function DeleteUserAuthData(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

            '★Check PSA User security
            If Not isSupportUser() Then
                Return True
            End If

            '★Check PSA AuthSetting security
            If Not isSupportAuthDevice() Then
                Return True
            End If

            '認証設定情報
            Dim AuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim authDataType As Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 1000

            Dim apiRes As String
            Dim apiReq As String
            Dim executedCount As Integer = 0

            Dim packageOrder As Integer = 100

            Dim msgPrefix As String = Logger.CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
            ' The total used in progress text counts every listed user, including those skipped
            ' later.
            Dim msgTotal As String = "/" & _UserInfoCollection.Count
            Dim userInfo As Device.UserAuth.CUserInfo

            authDataType = Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
            Dim _AuthNo As Integer = 0
            Dim bioUser As Device.UserAuth.CUserInfo
            Dim type As String
            Try
                For index As Integer = 0 To _UserInfoCollection.Count - 1
                    userInfo = _UserInfoCollection.Item(index)

                    type = ""
                    ' An AuthNo that is not an integer, such as "" or "A1", causes the user to be
                    ' skipped silently.
                    If Not Integer.TryParse(userInfo.AuthUserSetting.AuthNo, _AuthNo) Then
                        Continue For
                    End If
                    ' The user is looked up by number in the device's authentication user list,
                    ' and users not found there are skipped.
                    bioUser = Me.m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(_AuthNo)

                    If bioUser Is Nothing Then
                        Continue For
                    End If

                    ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                    AuthType = ConvertAuthDataType(GetAuthDataType(), bioUser.UserAuthData.AuthDataType)

                    ' Biometric becomes "BiometricAuth" and each listed card kind becomes
                    ' "CardAuth"; any value not listed leaves type empty and the user is skipped
                    ' below.
                    Select Case AuthType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            type = "BiometricAuth" '指静脈種別
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            type = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            type = "CardAuth"
                    End Select

                    If "" = type Then
                        Continue For
                    End If

                    ' The progress number comes from the loop index, so when users are skipped the
                    ' reported numbers jump, for example 1/5 then 4/5.
                    RaiseEvent NowExcutingStatus(msgPrefix & (index + 1).ToString & msgTotal)

                    ' リクエストメッセージ生成
                    apiReq = String.Format("<AppReqDeleteUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><AuthDataArea>{4}</AuthDataArea></AppReqDeleteUserAuthData>",
                                                m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, type, userInfo.UserAuthData.AuthDataArea)

                    'ログ
                    myLogger.XmlLog("DeleteUserAuthData_In", apiReq)

                    ' メッセージ送信～受信
                    apiRes = m_Req.Request("AppReqDeleteUserAuthData", timeout, retryCount, apiReq)

                    'ログ
                    myLogger.XmlLog("DeleteUserAuthData_Out", apiRes)

                    m_Response = apiRes

                    'アサートされた場合、次のパラメータへ
                    If CMessageUtility.IsAck(apiRes, m_MessageNamespace) Then
                        '実効件数カウント
                        executedCount = executedCount + 1
                        log("DeleteUserAuthData", True, userInfo.AuthUserSetting.UserName)
                    Else
                        'Fault
                        Dim errorDetail As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(apiRes, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("DeleteUserAuthData", False, userInfo.AuthUserSetting.UserName)
                        ' The first rejected deletion ends the run; users after it keep their
                        ' data.
                        Return False
                    End If
                Next
                ' Also returned when every user was skipped.
                Return True

            Catch ex As Exception
                log("DeleteUserAuthData", False, "Exception")
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "ｾｷｭﾘﾃｨ対応"
        '<ｾｷｭﾘﾃｨ対応v2.0　No.28> 指静脈種別／カード認証種別取得処理
        Protected Function GetBioType() As String

            '認証デバイス設定/生体認証設定情報/指静脈認証設定/指静脈認証デバイス種別
            Return m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType


        End Function

#Region "Write"

        ''' <summary>
        ''' ユーザー認証情報をセットする
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザーコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

            '★Check PSA User security
            If Not isSupportUser() Then
                ' Unsupported user or auth-device features count as success with nothing sent.
                Return True
            End If

            '★Check PSA AuthSetting security
            If Not isSupportAuthDevice() Then
                Return True
            End If

            '設定対象が0の場合は次の処理へ
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                ' An empty or missing collection returns before m_FileID is incremented, so no
                ' file ID is used up.
                Return True
            End If

            '認証設定情報
            Dim AuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' The second auth type is passed only to the package builder, alongside the primary
            ' type and the biometric device type.
            Dim AuthType2 As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()

            Dim authDataType As Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum
            Dim CardHash As Hashtable
            Dim UserHash As Hashtable

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 1000
            Dim AttachFilename As String

            Dim packageOrder As Integer = 0
            Dim nowUserInfoNo As Integer = 0


            ' Passed in the attachment-flag position of Request, the same role pendingFlag plays
            ' in the other methods; it stays True.
            Dim response As Boolean = True


            Dim dataInfo As New Utility.Message.CAppReqSetPackageData
            Dim appRequest As String
            Dim OapResponse As String

            ' The package CSV is written to this temporary path, and the Finally block deletes it
            ' on every path.
            AttachFilename = getAttachFileName("tmppkgz0")

            CardHash = New Hashtable
            UserHash = New Hashtable

            Try

                ' リクエストメッセージ生成
                dataInfo.OperatorInfo.AuthKey = m_AuthKey
                dataInfo.LockKey = m_LockKey

                ' The primary device auth type picks the package kind: Biometric gives
                ' BiometricAuthData, None sends nothing and returns True, and every other type
                ' gives CardAuthData.
                Select Case AuthType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        dataInfo.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        ' Returning here skips the m_FileID increment; the Finally block still
                        ' runs but finds no file.
                        Return True
                    Case Else
                        dataInfo.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                ' Reporting is enabled with this side's address and the current callback port, and
                ' the operation is a CSV Add with StartFlag Off.
                dataInfo.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                dataInfo.ReportInfo.Address = Me.m_MyAddress
                dataInfo.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                dataInfo.Operation = Message.CAppReqSetPackageData.OperationEnum.Add
                dataInfo.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
                dataInfo.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off

                'IDは不足している場合も漏れなく採番（カードファイル:0,短縮ファイル:1,プログラムキー:2,ユーザーファイル:3,GWユーザー:4）するため,採番に必要なコレクションとは無関係にすべてのタイプ分の値を採番後のID値を持つようAdd処理をする（共通処理）
                Me.m_FileID = Me.m_FileID + 1
                ' m_FileID is shared across package uploads; if it was 4 it becomes 5, and 5 is
                ' both sent as FileID and used as the m_HashTableFileID key below.
                dataInfo.FileID = Me.m_FileID

                ' The request XML is serialized first; the attachment it refers to is built next
                ' and must exist before Request is called.
                appRequest = Utility.CXmlSerializeUtility.GetSerializedXml(dataInfo, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                'カードファイル
                Utility.CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, AttachFilename, _UserInfoCollection, AuthType, AuthType2, GetBioType(), CardHash)

                myLogger.XmlLog("WriteUserAuthDataByPackage_In", appRequest)

                ' メッセージ送信～受信
                'SetUserAuthDataMsg
                OapResponse = m_Req.Request("AppReqSetPackageData", timeout, retryCount, appRequest, AttachFilename, response)

                'ログ
                myLogger.XmlLog("WriteUserAuthDataByPackage_Out", OapResponse)
                ' CardHash, filled by MakeAuthDataPackageData, is wrapped under
                ' "SetUserAuthDataMsg" and stored under the file ID before the reply is checked,
                ' so it is registered even when the device rejects the package.
                m_Response = OapResponse

                '添付ファイル
                myLogger.log(AttachFilename, "WriteUserAuthDataByPackage_AttachmentFile", "")

                '一旦下記に記述する
                UserHash.Add("SetUserAuthDataMsg", CardHash)

                'SetUserAuthDataMsg
                Me.m_HashTableFileID(Me.m_FileID) = UserHash

                'アサートされた場合、次のパラメータへ
                If CMessageUtility.IsAck(OapResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    'Fault
                    m_Fault = CMessageUtility.GetFault(OapResponse, m_MessageNamespace)
                    ' Unlike the per-item methods, fault parsing here is not guarded; if it
                    ' throws, the outer Catch logs the failure and returns False.
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))

                    Return False
                End If

                Return True

            Catch ex As Exception
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' Runs on every path, including the early return for None, so no package file is
                ' left behind.
                If IO.File.Exists(AttachFilename) Then
                    File.Delete(AttachFilename)
                End If
            End Try
        End Function

        ''' <summary>
        ''' 宛先Smimeの登録処理
        ''' </summary>
        ''' <returns>実効結果</returns>
        Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList) As Boolean

            '機能サポートチェック
            If Not isSupportAbbr() Then
                ' Returns True without a request when abbreviated addresses are unsupported.
                Return True
            End If

            '設定対象が0の場合は次の処理へ
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                ' An empty or missing list returns before the file ID counter is touched.
                Return True
            End If

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 1000
            Dim AttachFilename As String

            Dim packageOrder As Integer = 0
            Dim nowSMimeNo As Integer = 0

            Dim appRequest As String
            Dim appResponse As String
            ' Always True because the package request always carries the CSV attachment.
            Dim pendingFlag As Boolean = True

            Dim dataInfo As New Utility.Message.CAppReqSetPackageData

            ' A distinct temp-file prefix keeps this package apart from the user-auth package
            ' file.
            AttachFilename = getAttachFileName("tmppkgsa0")

            Dim abbrHash As Hashtable
            Dim SmimeHash As Hashtable

            abbrHash = New Hashtable
            SmimeHash = New Hashtable


            Try

                ' リクエストメッセージ生成
                dataInfo.OperatorInfo.AuthKey = m_AuthKey
                dataInfo.LockKey = m_LockKey
                ' The package kind is always AbbrSmime, whatever the list contains.
                dataInfo.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                dataInfo.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                dataInfo.ReportInfo.Address = Me.m_MyAddress
                dataInfo.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                dataInfo.Operation = Message.CAppReqSetPackageData.OperationEnum.Add
                dataInfo.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
                dataInfo.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off

                'IDは不足している場合も漏れなく採番（カードファイル:0,短縮ファイル:1,プログラムキー:2,ユーザーファイル:3,GWユーザー:4）するため,採番に必要なコレクションとは無関係にすべてのタイプ分の値を採番後のID値を持つようAdd処理をする（共通処理）
                Me.m_FileID = Me.m_FileID + 1
                ' Takes the next shared file ID; this ID also becomes the key into
                ' m_HashTableFileID.
                dataInfo.FileID = Me.m_FileID

                appRequest = Utility.CXmlSerializeUtility.GetSerializedXml(dataInfo, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                '短縮ファイル
                Utility.CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, AttachFilename, SMimeList, Me.m_targetDevice.DeviceData.Address.AbbrCollection, abbrHash)

                ' The attachment built just above comes from SMimeList plus the device's
                ' abbreviated-address collection, and abbrHash is filled during that build.
                myLogger.XmlLog("WriteAbbrSmimeByPackage_In", appRequest) 'Fn020_Add_S

                ' メッセージ送信～受信
                'SetSMimeMsg
                appResponse = m_Req.Request("AppReqSetPackageData", timeout, retryCount, appRequest, AttachFilename, pendingFlag)

                'ログ
                myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", appResponse)

                m_Response = appResponse

                ' abbrHash is registered under "SetSMimeMsg" for this file ID before the reply is
                ' checked, so it is kept even on a fault.
                SmimeHash.Add("SetSMimeMsg", abbrHash)

                'SetSMimeMsg
                Me.m_HashTableFileID(Me.m_FileID) = SmimeHash

                '添付ファイル
                myLogger.log(AttachFilename, "WriteAbbrSmimeByPackage_AttachmentFile", "")


                'アサートされた場合、次のパラメータへ
                If CMessageUtility.IsAck(appResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    'Fault
                    m_Fault = CMessageUtility.GetFault(appResponse, m_MessageNamespace)
                    GetOpenApiError() 'Fn020_Add
                    log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions here return False without writing a log entry, unlike the other
                ' methods in this file.
                Return False
            Finally
                ' Deletes the package file on success, fault and exception alike.
                If IO.File.Exists(AttachFilename) Then
                    File.Delete(AttachFilename)
                End If
            End Try
        End Function

#End Region

#End Region

#End Region


    End Class
End Namespace
