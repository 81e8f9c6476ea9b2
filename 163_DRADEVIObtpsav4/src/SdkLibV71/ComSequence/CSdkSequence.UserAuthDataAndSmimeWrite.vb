' Sends per-item binary data to a device through the request object m_Req: authentication data for
' users, S/MIME certificates for address entries and program keys, and address photos, plus
' deletion of user authentication data. Each write method follows the same cycle: build a
' temporary attachment file under m_DataFolder, format an XML request carrying m_AuthKey and
' usually m_LockKey, log it, send it, log the reply and store it in m_Response, delete the file,
' and then check for an acknowledgement. The first reply that is not an acknowledgement makes the
' method log the failure, fill m_Fault, and return False at once. Earlier items stay sent, because
' nothing is rolled back. When the device model does not support a feature, the method returns
' True without sending anything, so callers see "not supported" as success.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.SystemService
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.Version
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.FirmwareUpdate
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.StoredFile
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数"

#End Region

#Region "プロパティ"
#End Region

#Region "Setシーケンス群"
#Region "WriteUserAuthData"
        ''' <summary>
        ''' Sends authentication data for every user in DeviceData whose data is new or changed
        ''' compared with the matching entry in DeviceDataB02, and reports through executedCount how
        ''' many the device acknowledged. executedCount is assigned in the Finally block, so it
        ''' holds the acknowledged count on every exit, including an early False or an exception.
        ''' </summary>
        Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' Returning True here lets a caller that runs several write steps in a row go on when
            ' the device lacks user or authentication-device support.
            If Not isSupportUser() Then Return True
            If Not isSupportAuthDevice() Then Return True
            ' The card or biometric type is read once for the whole run, so every user in this
            ' call is sent with the same DeviceAuthMethod, CardType and AuthDataSize.
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim response As String
            Dim reqStr As String
            Dim executeAuthType As String
            Dim iNetworkStyle As Integer = 0
            ' These two values pass unchanged to every m_Req.Request call below.
            Dim iTimeout As Integer = 1000

            Dim targetuser As CUserInfo
            Dim beforeUser As CUserInfo
            Dim attachFileName As String
            Dim targetFileType As String
            Dim isAttachData As Boolean = False
            Dim authDataSize As Integer = 0
            Dim authDataKind As String = ""
            Dim userCount As Integer = 0

            Dim COMMAND_TEXT As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            Dim kindText As String
            ' This denominator for the progress text counts all users, not just those sent. With
            ' 10 users of which only the third is changed, the status reads the resource text
            ' followed by "3/10". The Count is read outside the Try, so a missing collection
            ' throws to the caller.
            kindText = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count

            ' This default stays in BiometricAuthDeviceType for every card type. Only the
            ' Biometric branch replaces it, with the value from GetBioAuthType.
            Dim modelData As String = "Au101"

            Try

                'ユーザ情報の個数分ループする
                For iUserCount As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                    ' Users are paired with the DeviceDataB02 entry at the same index, so the two
                    ' collections must be in the same order and the B02 one at least as long.
                    ' Otherwise the comparison below reads the wrong user or fails and ends in the
                    ' outer Catch.
                    targetuser = m_targetDevice.DeviceData.Authentication.UserCollection.Item(iUserCount)
                    beforeUser = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(iUserCount)

                    ' And binds tighter than OrElse, so this reads as (Modified and AuthData
                    ' present) OrElse (Appended and AuthData present and AuthData differs from the
                    ' B02 user's). A modified user is therefore resent even when its data is
                    ' unchanged, while an appended user is sent only when its data differs.
                    If targetuser.EditFlag = CEnumDefine.EEditFlag.Modified And targetuser.UserAuthData.AuthData IsNot Nothing _
                        OrElse targetuser.EditFlag = CEnumDefine.EEditFlag.Appended _
                        And (targetuser.UserAuthData.AuthData IsNot Nothing And targetuser.UserAuthData.AuthData <> beforeUser.UserAuthData.AuthData) Then
                        executeAuthType = ""

                        Select Case AuthDataType

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                'バイオメトリクス認証の場合
                                executeAuthType = "BiometricAuth"
                                'CardTypeは省略可のため送信データに含めない。
                                authDataKind = ""
                                ' Each branch fixes the request's AuthDataSize and the length that
                                ' AuthData is padded to below. Biometric uses 376, FeliCa, Mifare,
                                ' Hid, LegicPid, MifarePid, HidIClass and Android use 16, and the
                                ' Fcf and Ssfc kinds use 272. Any other type leaves
                                ' executeAuthType empty, so the user is skipped.
                                authDataSize = 376

                                ' ▼20150819 InfoPrintMobile用ウォークスルーテストケース対応
                                modelData = GetBioAuthType(authDataSize)
                                ' ▲20150819

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                                'FeliCaの場合
                                executeAuthType = "CardAuth"
                                authDataKind = "Felica"
                                authDataSize = 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                'mifareの場合
                                executeAuthType = "CardAuth"
                                authDataKind = "Mifare"
                                authDataSize = 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                'Hid
                                executeAuthType = "CardAuth"
                                authDataKind = "Hid"
                                authDataSize = 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                executeAuthType = "CardAuth"
                                authDataKind = "FcfGeneral"
                                authDataSize = 272

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                executeAuthType = "CardAuth"
                                authDataKind = "FcfCampus"
                                authDataSize = 272

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                executeAuthType = "CardAuth"
                                authDataKind = "Ssfc"
                                authDataSize = 272

                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                'LegicPid
                                executeAuthType = "CardAuth"
                                authDataKind = "LegicPid"
                                authDataSize = 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                executeAuthType = "CardAuth"
                                authDataKind = "MifarePid"
                                authDataSize = 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                'Hid
                                executeAuthType = "CardAuth"
                                authDataKind = "HidIClass"
                                authDataSize = 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                'Android
                                executeAuthType = "CardAuth"
                                authDataKind = "Android"
                                authDataSize = 16

                        End Select
                        ' A user is sent only when the type matched a branch and AuthData is
                        ' non-empty. Users failing either check are skipped without a log line and
                        ' without being counted.
                        If Not executeAuthType.Equals("") Then
                            If targetuser.UserAuthData.AuthData IsNot Nothing Then
                                If targetuser.UserAuthData.AuthData.Length > 0 Then
                                    RaiseEvent NowExcutingStatus(COMMAND_TEXT & CStr(iUserCount + 1) & kindText)
                                    ' Pads AuthData on the right with "F" to two characters per
                                    ' unit of authDataSize. For FeliCa (16), "0123" becomes "0123"
                                    ' followed by 28 "F" characters, 32 in all. PadRight never
                                    ' truncates, so longer data is kept whole. The padded value is
                                    ' written back into the user object, so the model keeps the
                                    ' padded form after this call.
                                    targetuser.UserAuthData.AuthData = targetuser.UserAuthData.AuthData.PadRight(authDataSize * 2, CType("F", Char))
                                    ' The file name joins the user's AuthNo with the value of
                                    ' m_rnd.Next. The outer Catch deletes whatever name was
                                    ' assigned here last.
                                    attachFileName = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", targetuser.AuthUserSetting.AuthNo, m_rnd.Next)

                                    ' 受領したUserAuthData(AuthData)をもとに、sdk04内で一時ファイルを作成する
                                    If targetuser.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                        ' The CardType value "ExtraCardType_117" selects a
                                        ' separate file builder. All other card types go through
                                        ' the common MakeAttachDataFile with the same data and
                                        ' size.
                                        CMessageUtility.MakeAttachDataFileExtraCardType_117(attachFileName, targetuser.UserAuthData.AuthData, authDataSize)
                                    Else
                                        CMessageUtility.MakeAttachDataFile(attachFileName, targetuser.UserAuthData.AuthData, authDataSize)
                                    End If

                                    'AuthKey、LockKey、AuthNoを指定する
                                    reqStr = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>", _
                                                           m_AuthKey, m_LockKey, targetuser.AuthUserSetting.AuthNo, executeAuthType, authDataKind, modelData, authDataSize)

                                    ' The request is formatted with a CardType element for every
                                    ' type. For Biometric, authDataKind is empty, so the empty
                                    ' element is removed here and the request carries no CardType.
                                    If AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                                        reqStr = reqStr.Replace("<CardType></CardType>", "")
                                    End If

                                    myLogger.XmlLog("WriteUserAuthData_In", reqStr)

                                    isAttachData = True
                                    ' The sixth argument marks that attachFileName is to be sent
                                    ' with the request. The reply string is kept for the
                                    ' acknowledgement check below.
                                    response = m_Req.Request("AppReqSetUserAuthData",
                                                             iNetworkStyle,
                                                             iTimeout,
                                                             reqStr,
                                                             attachFileName,
                                                             isAttachData)
                                    myLogger.XmlLog("WriteUserAuthData_Out", response)
                                    ' m_Response always holds the reply to the last request sent,
                                    ' whether that request succeeded or failed.
                                    m_Response = response

                                    'bt - 403  IJ種別u Password込み　送信時に添付ファイルを削除するためコメントアウトをはずす
                                    myLogger.log(attachFileName, "WriteUserAuthData_AttachmentFile", "")
                                    ' 添付ファイルの削除
                                    Try
                                        ' The temporary file is removed before the reply is
                                        ' examined, so it goes on both success and failure. A
                                        ' failed delete is ignored and does not change the result.
                                        If System.IO.File.Exists(attachFileName) Then
                                            System.IO.File.Delete(attachFileName)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Only an acknowledgement counts the user and logs success
                                    ' with the user name. Anything else is treated as a failure.
                                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                        userCount += 1
                                        log("SetUserAuthData", True, targetuser.AuthUserSetting.UserName)
                                    Else
                                        ' Reading the fault and calling GetOpenApiError sit in
                                        ' their own Try, so an unparsable reply still leads to the
                                        ' failure log and the False return below.
                                        Try
                                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                            GetOpenApiError()
                                        Catch ex As Exception

                                        End Try

                                        If Not m_Fault Is Nothing Then
                                            If TypeOf m_Fault.detail.Result.ErrorDetails Is Object Then

                                            End If
                                        End If
                                        log("SetUserAuthData", False, targetuser.AuthUserSetting.UserName)
                                        ' Ends the run at the first rejected user. Users after it
                                        ' are not attempted, and executedCount reports only those
                                        ' acknowledged before it.
                                        Return False
                                    End If

                                End If
                            End If

                        End If
                    End If

                Next

                Return True

            Catch ex As Exception
                ' An exception anywhere in the loop, including in the file builder or the request,
                ' lands here. The last assigned temporary file is then removed. File.Exists
                ' returns False when no name has been assigned yet.
                log("SetUserAuthData", False, "Exception")
                Try
                    If System.IO.File.Exists(attachFileName) Then
                        System.IO.File.Delete(attachFileName)
                    End If
                Catch
                End Try
                Return False
            Finally
                ' Runs on every exit path, so callers can rely on executedCount even when False is
                ' returned.
                executedCount = userCount
            End Try


        End Function
#End Region
#Region "Smime抽出"
        ''' <summary>
        ''' Sends the certificate of each entry in SMimeList as an attachment to AppReqSetSMime. It
        ''' stops at the first entry the device does not acknowledge. Unlike the other writers,
        ''' every entry in the list is sent, with no edit-flag or empty-data filter.
        ''' </summary>
        Public Function WriteAbbrSmime(ByVal SMimeList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean

            If Not isSupportAbbr() Then Return True
            If Not isSupportSetSmime() Then Return True
            ' A missing or empty list is treated as nothing to do and reported as success.
            If SMimeList Is Nothing Then Return True
            If SMimeList.Count = 0 Then Return True

            Dim response As String
            Dim reqStr As String
            Dim iNetworkStyle As Integer = 0
            Dim iTimeout As Integer = 1000

            Dim targetAbbr As CSMimeSetting
            Dim attachFileName As String
            Dim isAttachData As Boolean = False
            Dim certDataSize As Integer
            Dim successCount As Integer = 0

            Dim COMMAND_TEXT As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
            ' The progress text is "i+1/total" over all list entries, because every entry is sent.
            Dim kindText As String = "/" & SMimeList.Count

            Try

                'すべての本体に証明書データないしSAN登録
                For i As Integer = 0 To SMimeList.Count - 1
                    RaiseEvent NowExcutingStatus(COMMAND_TEXT & CStr(i + 1) & kindText)

                    targetAbbr = SMimeList.Item(i)
                    ' The temporary file name joins the entry's AddressNo with the value of
                    ' m_rnd.Next.
                    attachFileName = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", _
                                                  targetAbbr.AddressNo, m_rnd.Next)
                    ' CertSize in the request is whatever value certDataSize holds after this
                    ' call.
                    CMessageUtility.MakeAttachDataFile(attachFileName, targetAbbr.CertData, certDataSize)

                    ' When bActiveJobChk is True, the request carries ActiveJobCheck set to "true"
                    ' in place of LockKey. Otherwise it carries m_LockKey. The parameter is only
                    ' read here.
                    If bActiveJobChk Then
                        reqStr = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>",
                                               m_AuthKey, "true", targetAbbr.AddressType, targetAbbr.AddressNo, certDataSize)
                    Else
                        reqStr = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>",
                                               m_AuthKey, m_LockKey, targetAbbr.AddressType, targetAbbr.AddressNo, certDataSize)
                    End If

                    myLogger.XmlLog("WriteAbbrSmime_In", reqStr)

                    isAttachData = True
                    ' Sends the certificate file along with the XML request. The file is deleted
                    ' right after the reply is logged, whatever the outcome.
                    response = m_Req.Request("AppReqSetSMime",
                                             iNetworkStyle,
                                             iTimeout,
                                             reqStr,
                                             attachFileName,
                                             isAttachData)

                    myLogger.XmlLog("WriteAbbrSmime_Out", response)
                    m_Response = response

                    myLogger.log(attachFileName, "WriteAbbrSmime_AttachmentFile", "")
                    ' 添付ファイルの削除
                    Try
                        If System.IO.File.Exists(attachFileName) Then
                            System.IO.File.Delete(attachFileName)
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each acknowledged entry is logged with its AddressNo. successCount is
                    ' incremented, but the method reports only True or False.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        log("Regist_SMIME", True, targetAbbr.AddressNo)
                        successCount += 1
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        If Not m_Fault Is Nothing Then
                            If TypeOf m_Fault.detail.Result.ErrorDetails Is Object Then
                                ' Fault内容がある場合
                            End If
                        End If
                        log("Regist_SMIME", False, targetAbbr.AddressNo)
                        ' The first rejection stops the loop. Certificates already acknowledged
                        ' stay sent.
                        Return False
                    End If

                Next

                Return True

            Catch ex As Exception
                Dim msg As String = ex.Message

                Try
                    ' This check for Nothing guards the case where the exception came before any
                    ' temporary file name was assigned.
                    If attachFileName IsNot Nothing AndAlso System.IO.File.Exists(attachFileName) Then
                        System.IO.File.Delete(attachFileName)
                    End If
                Catch
                End Try
                log("WriteAbbrSmime", False, "Exception")
                Return False
            Finally
                ' Clears the loop reference on every exit. It does not affect the result.
                targetAbbr = Nothing
            End Try

        End Function
#End Region
#Region "PhotoData"
        ''' <summary>
        ''' Sends the photo of each address entry in abbrList whose photo was added or modified and
        ''' is non-empty. Each photo goes as an attachment to AppReqSetPhotoData, and the method
        ''' returns False at the first rejection.
        ''' </summary>
        Public Function WriteAbbrPhotoData(ByVal abbrList As CAbbrCollection) As Boolean

            If Not isSupportAbbr() Then Return True
            If Not isSupportPhotoData() Then Return True

            Dim response As String
            Dim reqStr As String
            Dim iNetworkStyle As Integer = 0
            Dim iTimeout As Integer = 1000

            Dim targetAbbr As CAbbr
            Dim attachFileName As String
            Dim targetFileType As String
            Dim isAttachData As Boolean = False
            Dim photoSize As Integer
            Dim failFlg As Boolean = False
            Dim successCount As Integer = 0
            Dim photoData As String

            Dim COMMAND_TEXT As String = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
            Dim kindText As String
            ' abbrList must not be Nothing, because its Count is read here outside the Try. The
            ' progress denominator counts all entries, including those without a photo change.
            kindText = "/" & abbrList.Count

            Try

                For i As Integer = 0 To abbrList.Count - 1
                    targetAbbr = abbrList.Item(i)
                    ' Only entries whose PhotoEditFlag is Appended or Modified are considered. Any
                    ' other flag skips the entry without a status event or log line.
                    Select Case targetAbbr.SendConfiguration.AddressInfo.PhotoEditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            photoData = targetAbbr.SendConfiguration.AddressInfo.PhotoData
                            If Not photoData Is Nothing Then
                                If photoData.Length > 0 Then
                                    RaiseEvent NowExcutingStatus(COMMAND_TEXT & CStr(i + 1) & kindText)
                                    attachFileName = String.Format(m_DataFolder & "\abbrphototemp_{0}{1}.bin", _
                                                                  targetAbbr.AbbrNo, m_rnd.Next)
                                    ' PhotoSize in the request carries whatever value photoSize
                                    ' holds after this call.
                                    CMessageUtility.MakeAttachDataFile(attachFileName, photoData, photoSize)

                                    ' AddressKind is always Public here. The address number is the
                                    ' entry's AbbrNo.
                                    reqStr = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>", _
                                                           m_AuthKey, m_LockKey, targetAbbr.AbbrNo, photoSize)

                                    isAttachData = True

                                    myLogger.XmlLog("WriteAbbrPhotoData_In", reqStr)

                                    response = m_Req.Request("AppReqSetPhotoData",
                                                                                         iNetworkStyle,
                                                                                         iTimeout,
                                                                                         reqStr,
                                                                                         attachFileName,
                                                                                         isAttachData)

                                    myLogger.XmlLog("WriteAbbrPhotoData_Out", response)
                                    m_Response = response

                                    myLogger.log(attachFileName, "WriteAbbrPhotoData_AttachmentFile", "")
                                    ' 添付ファイルの削除
                                    Try
                                        If System.IO.File.Exists(attachFileName) Then
                                            System.IO.File.Delete(attachFileName)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Success and failure are both logged with the resource text
                                    ' "Photo" rather than the entry number.
                                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                        successCount += 1
                                        log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                    Else
                                        Try
                                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                            GetOpenApiError()
                                        Catch ex As Exception

                                        End Try

                                        If Not m_Fault Is Nothing Then
                                            If TypeOf m_Fault.detail.Result.ErrorDetails Is Object Then
                                                ' Fault内容がある場合
                                            End If
                                        End If
                                        log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                        Return False
                                    End If
                                End If
                            End If
                    End Select

                Next

                Return True

            Catch ex As Exception
                Dim msg As String = ex.Message

                log("WriteAbbrPhoto", False, "Exception")
                Try
                    ' This Catch has no Finally, and it removes only the last temporary file
                    ' assigned before the exception.
                    If System.IO.File.Exists(attachFileName) Then
                        System.IO.File.Delete(attachFileName)
                    End If
                Catch
                End Try
                Return False
            End Try
        End Function
#End Region
#Region "プログラムキーSmime登録"
        ''' <summary>
        ''' Sends the certificate of each program key in DeviceData whose edit flag is Modified or
        ''' Appended and whose CertificationData is non-empty. Each one is sent to AppReqSetSMime
        ''' with AddressType ProgramKey. executedCount receives the acknowledged count on every
        ''' exit.
        ''' </summary>
        Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            If Not isSupportProgramKey() Then Return True
            If Not isSupportSetSmimeForProramKey() Then Return True


            Dim response As String
            Dim reqStr As String
            Dim iNetworkStyle As Integer = 0
            Dim iTimeout As Integer = 1000

            Dim targetProgramKey As CProgramKey
            Dim attachFileName As String
            Dim targetFileType As String
            Dim isAttachData As Boolean = False
            Dim certDataSize As Integer
            Dim userCount As Integer = 0
            Try

                ' Raises no status events, unlike the other writers. It walks the device's own
                ' program key collection rather than a list passed in.
                For i As Integer = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                    targetProgramKey = m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(i)

                    ' Both Modified and Appended keys are sent. No comparison with earlier device
                    ' data is made here.
                    If targetProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified OrElse targetProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' 証明書データの存在チェック
                        Dim myCertData As String
                        myCertData = targetProgramKey.SendConfiguration.AddressInfo.CertificationData
                        If Not myCertData Is Nothing Then
                            If myCertData.Length > 0 Then
                                ' The temporary file name joins the key's KeyNo with the value of
                                ' m_rnd.Next.
                                attachFileName = String.Format(m_DataFolder & "\progrcerttemp_{0}{1}.bin", _
                                                                  targetProgramKey.KeyNo, m_rnd.Next)
                                CMessageUtility.MakeAttachDataFile(attachFileName, myCertData, certDataSize)

                                ' The request uses the same AppReqSetSMime message as
                                ' WriteAbbrSmime, but AddressType is always ProgramKey and LockKey
                                ' is always sent.
                                reqStr = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>ProgramKey</AddressType><AddressNo>{2}</AddressNo><CertSize>{3}</CertSize></AppReqSetSMime>",
                                                       m_AuthKey, m_LockKey, targetProgramKey.KeyNo, certDataSize)

                                isAttachData = True

                                myLogger.XmlLog("WriteProgramKeySmime_In", reqStr)

                                response = m_Req.Request("AppReqSetSMime",
                                                        iNetworkStyle,
                                                        iTimeout,
                                                        reqStr,
                                                        attachFileName,
                                                        isAttachData)

                                myLogger.XmlLog("WriteProgramKeySmime_Out", response)
                                m_Response = response

                                myLogger.log(attachFileName, "WriteProgramKeySmime_AttachmentFile", "")
                                ' 添付ファイルの削除
                                Try
                                    If System.IO.File.Exists(attachFileName) Then
                                        System.IO.File.Delete(attachFileName)
                                    End If
                                Catch ex As Exception

                                End Try

                                ' An acknowledgement counts the key and logs its KeyNo.
                                ' executedCount is assigned from this count in the Finally block.
                                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                    userCount += 1
                                    log("WriteProgramKeySmime", True, targetProgramKey.KeyNo)
                                Else
                                    Try
                                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                        GetOpenApiError()
                                    Catch ex As Exception

                                    End Try

                                    If Not m_Fault Is Nothing Then
                                        If TypeOf m_Fault.detail.Result.ErrorDetails Is Object Then
                                            ' Fault内容がある場合
                                        End If
                                    End If
                                    log("WriteProgramKeySmime", False, targetProgramKey.KeyNo)
                                    ' The first rejected key ends the run. Later keys are not
                                    ' sent.
                                    Return False
                                End If
                            End If
                        End If
                    End If

                Next

                Return True

            Catch ex As Exception

                log("WriteProgramKeySmime", False, "Exception")
                Try
                    If System.IO.File.Exists(attachFileName) Then
                        System.IO.File.Delete(attachFileName)
                    End If
                Catch
                End Try
                Return False
            Finally
                executedCount = userCount
            End Try

        End Function
#End Region
#Region "DeleteUserAuthData"
        'アカウント登録時に｢ＲＦＩＤ？｣で『全件』か『１件ずつ』削除
        Public Function DeleteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            ' Deletes device authentication data for each user in the given collection whose
            ' AuthNo parses as an integer and is found in DeviceDataB01. There is no attachment.
            ' The method returns False at the first rejection. Returning True here treats a device
            ' without user or authentication-device support as a successful run.
            If Not isSupportUser() Then Return True
            If Not isSupportAuthDevice() Then Return True

            ' This value is replaced for each user inside the loop before the Select reads it.
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim response As String
            Dim reqStr As String
            Dim executeAuthType As String
            Dim iNetworkStyle As Integer = 0
            Dim iTimeout As Integer = 1000

            Dim targetuser As CUserInfo
            Dim userCount As Integer = 0

            Dim COMMAND_TEXT As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
            Dim kindText As String
            ' _UserInfoCollection must not be Nothing, because its Count is read outside the Try.
            ' Skipped users still count in the "/total" of the progress text.
            kindText = "/" & _UserInfoCollection.Count

            Dim targetuserFromB01 As CUserInfo
            Dim authNo As Integer = 0

            Try

                For iUserCount As Integer = 0 To _UserInfoCollection.Count - 1

                    targetuser = _UserInfoCollection.Item(iUserCount)
                    executeAuthType = ""

                    ' A user whose AuthNo is not an integer string is skipped silently. For
                    ' example, "12" is looked up, while "" or "A1" is passed over.
                    If Integer.TryParse(targetuser.AuthUserSetting.AuthNo, authNo) Then

                        ' Only users already present in DeviceDataB01 with this AuthNo get a
                        ' delete request. A Nothing result skips the user.
                        targetuserFromB01 = Me.m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(authNo)

                        If targetuserFromB01 IsNot Nothing Then

                            ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                            AuthDataType = ConvertAuthDataType(GetAuthDataType(), targetuserFromB01.UserAuthData.AuthDataType)

                            ' Every listed card type maps to CardAuth and Biometric maps to
                            ' BiometricAuth. Any type not listed leaves executeAuthType empty, and
                            ' no request is sent.
                            Select Case AuthDataType

                                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                    'バイオメトリクス認証の場合
                                    executeAuthType = "BiometricAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                                    'FeliCaの場合
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                    'mifareの場合
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                    executeAuthType = "CardAuth"

                                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                    executeAuthType = "CardAuth"

                            End Select

                            ' AuthNo and AuthDataArea in the request come from the user in the
                            ' passed collection. The B01 entry is used only to choose the type.
                            If Not executeAuthType.Equals("") Then

                                RaiseEvent NowExcutingStatus(COMMAND_TEXT & CStr(iUserCount + 1) & kindText)

                                'AuthKey、LockKey、AuthNoを指定する
                                reqStr = String.Format("<AppReqDeleteUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><AuthDataArea>{4}</AuthDataArea></AppReqDeleteUserAuthData>",
                                                       m_AuthKey, m_LockKey, targetuser.AuthUserSetting.AuthNo, executeAuthType, targetuser.UserAuthData.AuthDataArea)


                                myLogger.XmlLog("DeleteUserAuthData_In", reqStr)

                                ' This overload takes no attachment arguments, because a delete
                                ' carries only the XML body.
                                response = m_Req.Request("AppReqDeleteUserAuthData",
                                                         iNetworkStyle,
                                                         iTimeout,
                                                         reqStr)

                                myLogger.XmlLog("DeleteUserAuthData_Out", response)
                                m_Response = response

                                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                    userCount += 1
                                    log("DeleteUserAuthData", True, targetuser.AuthUserSetting.UserName)
                                Else
                                    Try
                                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                        GetOpenApiError()
                                    Catch ex As Exception

                                    End Try

                                    If Not m_Fault Is Nothing Then
                                        If TypeOf m_Fault.detail.Result.ErrorDetails Is Object Then

                                        End If
                                    End If
                                    log("DeleteUserAuthData", False, targetuser.AuthUserSetting.UserName)
                                    ' The first rejection stops the loop. Deletions already
                                    ' acknowledged are not undone, and no count of them is
                                    ' returned.
                                    Return False
                                End If

                            End If
                        End If

                    End If

                Next

                Return True

            Catch ex As Exception
                ' An exception logs a failure without a user name and returns False. There is no
                ' temporary file to clean up here.
                log("DeleteUserAuthData", False, "Exception")
                Return False
            End Try

        End Function
#End Region
#End Region

#Region "Get系 内部処理"
        ''' <summary>
        ''' Returns the biometric authentication device type from the permanent admin settings in
        ''' DeviceDataB01. This path must be fully populated, or reading it throws.
        ''' </summary>
        Protected Function GetBioType() As String
            Return Me.m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        End Function

#End Region
    End Class

End Namespace
