' Sends S/MIME certificates, address-book photos, program-key certificates and user authentication
' data to the target device through m_Req. Each method first checks the device's support flags and
' returns True without sending anything when a feature is missing. The per-item methods follow one
' pattern: write the payload to a temporary file under m_DataFolder, build an XML request carrying
' m_AuthKey and m_LockKey, send it with the file attached, store the reply in m_Response, delete
' the file, then test it with IsAck. A rejected reply is parsed into m_Fault, passed to
' GetOpenApiError and ends the method with False, so later items are not sent.
' WriteUserAuthDataByPackage instead bundles all users into one CSV package and files its progress
' table under a fresh m_FileID in m_HashTableFileID.
Imports System.Net.WebRequestMethods
Imports System.Security.Cryptography
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV55.PluginInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.MachineParameters
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.CStringUtility
Imports DRADEVIO.bt.psa.v4.SdkLibV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data.Card

Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region " Variables "
    '基本情報

#End Region

#Region " 順次処理にかかわるイベント宣言 "
    '追加機能のスレッド判定用にイベント追加
#End Region
    ''' <summary>
    ''' アドレス帳情報発行（S/MIME）
    ''' </summary>
    ''' <param name="SMimeList">S/MIME情報</param>
    Public Function WriteAbbrSmime(ByVal SMimeList As CSMimeSettingList) As Boolean
        ' A device without the feature, a Nothing list and an empty list all count as success, so
        ' a calling sequence carries on rather than stopping.
        If Not isSupportAbbr() Then Return True
        If Not isSupportSetSmime() Then Return True
        If SMimeList Is Nothing Then Return True
        If SMimeList.Count = 0 Then Return True

        Dim flg As Boolean

        Dim nRetryCount As Integer = 0
        ' The retry count and timeout are passed unchanged to every request in the loop.
        Dim nTimeOut As Integer = 1000
        flg = False

        Dim SMime As CSMimeSetting
        Dim nCertSize As Integer
        Dim indexS As Integer = 0
        Dim certname As String
        Dim Req As String
        Dim resp As String

        ' Progress text is the resource message followed by "position/total", so the third of five
        ' entries reports the message followed by "3/5".
        Dim MessageItem As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
        Dim total As String = "/" & SMimeList.Count

        Try
            For i As Integer = 0 To SMimeList.Count - 1
                ' The status event fires before the item's file is written, so the UI shows which
                ' entry is in progress even if that entry then fails.
                RaiseEvent NowExcutingStatus((MessageItem & (i + 1)) & total)

                SMime = SMimeList(i)
                ' The name joins the address number and a random number with no separator, so
                ' AddressNo 12 and random value 4711 give "abbrcerttemp_124711.bin" in
                ' m_DataFolder.
                certname = String.Format(m_DataFolder + "\abbrcerttemp_{0}{1}.bin", SMime.AddressNo, m_rnd.Next()) ' 20140522 Jフェーズ対応

                ' The CertSize element is filled from nCertSize as this call leaves it, so the
                ' file must be written before the request string is built.
                CMessageUtility.MakeAttachDataFile(certname, SMime.CertData, nCertSize)
                Req = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, SMime.AddressType, SMime.AddressNo, nCertSize)
                myLogger.XmlLog("WriteAbbrSmime_In", Req)
                ' For this request type, flg is passed to Request together with the attachment
                ' path.
                flg = True 'AppReqSetSMimeへの対応
                resp = m_Req.Request("AppReqSetSMime", nRetryCount, nTimeOut, Req, certname, flg)
                myLogger.XmlLog("WriteAbbrSmime_Out", resp)
                ' m_Response always holds the latest raw reply, so after a failure it holds the
                ' rejected one.
                m_Response = resp

                myLogger.log(certname, "WriteAbbrSmime_AttachmentFile", "")

                ' The temporary file is removed before the reply is judged, so it goes on success
                ' and on rejection alike; a failed delete is swallowed so it cannot turn a device
                ' success into a failure.
                Try
                    If System.IO.File.Exists(certname) Then
                        System.IO.File.Delete(certname)
                    End If


                Catch ex As Exception
                End Try

                ' Only an acknowledged reply counts the entry and logs it as registered under its
                ' address number.
                If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                    log("Regist_SMIME", True, SMime.AddressNo)
                    indexS = indexS + 1
                Else
                    Dim tempmsg As String = ""
                    Try
                        ' Fault parsing is wrapped so that a reply that cannot be parsed still
                        ' reaches the failure log and the False return.
                        m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    If Not m_Fault Is Nothing Then
                        tempmsg = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("Regist_SMIME", False, SMime.AddressNo)
                    ' Processing stops at the first rejected entry; entries already acknowledged
                    ' stay written on the device.
                    Return False
                End If
            Next
            Return True

        Catch ex As Exception
            ' Any exception, for example from writing the temporary file, is logged under the
            ' method name and turned into False.
            Dim errMessage As String = ex.Message
            log("WriteAbbrSmime", False, "Exception")
            Return False
        Finally
            ' The Finally block runs on every exit path, including the early False returns inside
            ' the loop.
            SMime = Nothing

        End Try
    End Function

    ''' <summary>
    ''' アドレス帳ジョブテンプレート登録
    ''' </summary>
    Public Function WriteAbbrPhotoData(abbrList As CAbbrCollection) As Boolean
        ' Both the address-book feature and the photo feature must be supported before anything is
        ' sent.
        If Not isSupportAbbr() Then Return True
        If Not isSupportPhotoData() Then Return True

        Dim flg As Boolean

        Dim nRetryCount As Integer = 0
        Dim nTimeOut As Integer = 1000
        flg = False

        Dim _Abbr As CAbbr
        Dim nPhotoSize As Integer
        Dim indexS As Integer = 0
        Dim photoname As String
        Dim Req As String
        Dim resp As String

        Dim MessageItem As String = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
        ' The total counts every entry in the list, including the ones skipped below, so with ten
        ' entries and only the fourth carrying a photo the status shows "4/10".
        Dim total As String = "/" & abbrList.Count

        Try
            For i As Integer = 0 To abbrList.Count - 1

                _Abbr = abbrList(i)

                ' Only entries whose photo edit flag is Registered or Modified are uploaded; every
                ' other flag value skips the entry silently.
                Select Case _Abbr.SendConfiguration.AddressInfo.PhotoEditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified

                        Dim bAbbrPhoto As String = _Abbr.SendConfiguration.AddressInfo.PhotoData ' 20140522 Jフェーズ修正
                        ' A flagged entry with a Nothing or empty photo string is also skipped,
                        ' with no request and no log.
                        If bAbbrPhoto IsNot Nothing AndAlso bAbbrPhoto.Length > 0 Then

                            ' Unlike the S/MIME loop, the status event fires only for entries that
                            ' are actually sent.
                            RaiseEvent NowExcutingStatus((MessageItem & (i + 1)) & total)

                            ' The temporary name is built from the entry's AbbrNo plus a random
                            ' number, in the same pattern as the certificate files.
                            photoname = String.Format(m_DataFolder + "\abbrphototemp_{0}{1}.bin", _Abbr.AbbrNo, m_rnd.Next()) ' 20140522 Jフェーズ対応


                            CMessageUtility.MakeAttachDataFile(photoname, bAbbrPhoto, nPhotoSize)

                            ' AddressKind is fixed to Public, and AddressNo carries the entry's
                            ' AbbrNo.
                            Req = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>", m_AuthKey, m_LockKey, _Abbr.AbbrNo, nPhotoSize)
                            flg = True 'AppReqSetPhotoDataへの対応
                            myLogger.XmlLog("WriteAbbrPhotoData_In", Req)

                            resp = m_Req.Request("AppReqSetPhotoData", nRetryCount, nTimeOut, Req, photoname, flg)
                            myLogger.XmlLog("WriteAbbrPhotoData_Out", resp)
                            m_Response = resp

                            myLogger.log(photoname, "WriteAbbrPhotoData_AttachmentFile", "")
                            ' As in the certificate loop, the photo file is removed whatever the
                            ' reply was, and a delete failure never raises.
                            Try
                                If System.IO.File.Exists(photoname) Then
                                    System.IO.File.Delete(photoname)
                                End If

                            Catch ex As Exception
                                ' 20140522 ここでは一時ファイルが削除できなかったとしても例外はスローしない。
                            End Try

                            ' Success is logged under the resource message for photos rather than
                            ' under the entry number.
                            If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                                indexS = indexS + 1
                                log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo")) ' 20140522 ログ関数修正
                            Else
                                Dim tempmsg As String = ""
                                Try
                                    m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                If Not m_Fault Is Nothing Then
                                    tempmsg = m_Fault.detail.Result.ErrorDetails
                                End If
                                log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo")) ' 20140522 ログ関数修正
                                ' The first rejected photo ends the method with False; later
                                ' flagged entries are not sent.
                                Return False
                            End If
                        End If
                End Select
            Next
            Return True

        Catch ex As Exception
            log("WriteAbbrPhoto", False, "Exception") ' 20140522 ログ関数修正
            ' Exceptions are logged twice: once as a generic failure, and once with the exception
            ' message.
            myLogger.log(ex.Message, "WriteAbbrPhoto", "")
            Return False
        Finally
            _Abbr = Nothing
        End Try

    End Function

    ''' <summary>
    ''' プログラムキーの証明書情報発行
    ''' </summary>
    ''' <param name="executedCount">ヘッダー実行回数</param>
    ''' <param name="dProgressValue">プログレスバー値</param>
    Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        ' Walks the device's own program-key collection rather than a passed list. executedCount
        ' is set in Finally, so the caller receives the number of acknowledged uploads on every
        ' exit path.
        If Not isSupportProgramKey() Then Return True
        If Not isSupportSetSmimeForProramKey() Then Return True

        Dim flg As Boolean

        Dim nRetryCount As Integer = 0
        Dim nTimeOut As Integer = 1000
        flg = False
        Dim indexS As Integer = 0

        Try
            ' The key collection is read through m_targetDevice on each pass, so it must be loaded
            ' before this call.
            For i As Integer = 0 To Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim _programKey = Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(i)
                ' Program keys use Appended or Modified as their edit flags, whereas the photo
                ' loop tests Registered or Modified.
                If _programKey.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _programKey.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    Dim Data As String = _programKey.SendConfiguration.AddressInfo.CertificationData
                    ' Keys without certificate data are skipped even when flagged.
                    If Not Data Is Nothing AndAlso Data.Length > 0 Then
                        ' The temporary certificate name combines KeyNo with a random number, as
                        ' for address entries.
                        Dim certname As String = String.Format(m_DataFolder + "\progrcerttemp_{0}{1}.bin", _programKey.KeyNo, m_rnd.Next()) ' 20140522 Jフェーズ対応

                        Dim nCertSize As Integer
                        CMessageUtility.MakeAttachDataFile(certname, Data, nCertSize)

                        ' The same SetSMime request as for address entries is used, with
                        ' AddressType fixed to ProgramKey and the key number as AddressNo.
                        Dim Req = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>ProgramKey</AddressType><AddressNo>{2}</AddressNo><CertSize>{3}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, _programKey.KeyNo, nCertSize)


                        flg = True 'AppReqSetSMimeへの対応
                        myLogger.XmlLog("WriteProgramKeySmime_In", Req)
                        Dim resp = m_Req.Request("AppReqSetSMime", nRetryCount, nTimeOut, Req, certname, flg)
                        myLogger.XmlLog("WriteProgramKeySmime_Out", resp)
                        m_Response = resp

                        myLogger.log(certname, "WriteProgramKeySmime_AttachmentFile", "")
                        ' The certificate file is deleted before the reply is checked, and any
                        ' delete error is ignored.
                        Try
                            If System.IO.File.Exists(certname) Then
                                System.IO.File.Delete(certname)
                            End If

                        Catch ex As Exception
                        End Try

                        ' Each acknowledged key raises indexS, which becomes executedCount.
                        If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                            indexS = indexS + 1
                            log("WriteProgramKeySmime", True, _programKey.KeyNo)

                        Else
                            Dim tempmsg As String = ""
                            Try
                                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If Not m_Fault Is Nothing Then
                                tempmsg = m_Fault.detail.Result.ErrorDetails
                            End If


                            log("WriteProgramKeySmime", False, _programKey.KeyNo)
                            ' If keys 1 and 2 are acknowledged and key 3 is rejected, the method
                            ' returns False and executedCount ends as 2.
                            Return False
                        End If
                    End If
                End If

            Next
            Return True

        Catch ex As Exception
            log("WriteProgramKeySmime", False, "Exception")
            myLogger.log(ex.Message, "WriteProgramKeySmime", "")
            Return False

        Finally
            ' Runs after the Return in the loop, the final Return True, and the Catch, so
            ' executedCount is never left unset.
            executedCount = indexS
        End Try


    End Function

    ''' <summary>
    ''' 認証デバイスユーザーの、認証装置ヘッダ情報を削除する
    ''' </summary>
    Public Function DeleteUserAuthData(_UserInfoCollection As CUserInfoCollection) As Boolean
        ' Sends one delete request per matching user, with no attachment; unsupported users or
        ' authentication devices return True at once.
        If Not isSupportUser() Then Return True
        If Not isSupportAuthDevice() Then Return True

        ' 20131108 No.12 対応
        ' デバイス設定として登録されている認証情報設定を使用する。
        Dim _AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType()

        ' Each delete request uses the same retry count and timeout.
        Dim nRetryCount As Integer = 0
        Dim nTimeOut As Integer = 1000

        '同時転送数	
        Dim nMaxTransNum As Integer = 100
        Dim nNowTnum As Integer = 0

        Dim MessageItem As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
        ' As in the other loops, the total counts every user in the list, whether or not that user
        ' is sent.
        Dim total As String = "/" & _UserInfoCollection.Count

        Dim _AuthDataType2 As CUserAuthData.AuthDataTypeEnum = CUserAuthData.AuthDataTypeEnum.ExtraCardType
        Dim _authNo As Integer = 0
        Try
            ' Each source user is matched to a device user by a numeric authentication number
            ' before a request is built.
            For i = 0 To _UserInfoCollection.Count - 1
                Dim _srcUserInfo As CUserInfo = _UserInfoCollection.Item(i)
                Dim _targetAuthNo As String = ""
                ' A non-numeric AuthNo such as "A12" skips the user; "12" parses to 12 and is
                ' looked up.
                If Not Integer.TryParse(_srcUserInfo.AuthUserSetting.AuthNo, _authNo) Then
                    ' IDが数字以外なら、
                    Continue For
                End If
                ' Users that the device does not hold are skipped, since the device has nothing to
                ' delete for them.
                Dim _targetUserInfo As CUserInfo = Me.m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(_authNo)
                If _targetUserInfo Is Nothing Then
                    Continue For
                End If
                ' 認証装置設定をもとに、認証情報を作成する
                _AuthDataType = Me.ConvertAuthDataType(_AuthDataType, _targetUserInfo.UserAuthData.AuthDataType)
                ' The converted value replaces _AuthDataType, so the next user's conversion starts
                ' from this result rather than from the device setting. Biometric maps to
                ' BiometricAuth and the card kinds map to CardAuth; any other value leaves the
                ' method empty, and no request is sent.
                Select Case _AuthDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        _targetAuthNo = "BiometricAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        _targetAuthNo = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        _targetAuthNo = "CardAuth"
                End Select
                ' IDを解釈して項目へ
                ' send
                If Not _targetAuthNo.Equals("") Then
                    ' The progress event fires only for users who get a request, but its number is
                    ' the user's position in the list.
                    RaiseEvent NowExcutingStatus((MessageItem & (i + 1)) & total)

                    Dim Req As String
                    ' AuthNo is sent as the source user's original string, and AuthDataArea comes
                    ' from the source user's data, not from the device copy.
                    Req = String.Format("<AppReqDeleteUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><AuthDataArea>{4}</AuthDataArea></AppReqDeleteUserAuthData>", m_AuthKey, m_LockKey, _srcUserInfo.AuthUserSetting.AuthNo, _targetAuthNo, _srcUserInfo.UserAuthData.AuthDataArea)

                    myLogger.XmlLog("DeleteUserAuthData_In", (Req))

                    ' This request has no attachment, so no temporary file is involved.
                    Dim resp As String = m_Req.Request("AppReqDeleteUserAuthData", nRetryCount, nTimeOut, Req)

                    myLogger.XmlLog("DeleteUserAuthData_Out", resp)
                    m_Response = resp

                    If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                        ' nNowTnum counts acknowledged deletions.
                        nNowTnum = nNowTnum + 1
                        log("DeleteUserAuthData", True, _srcUserInfo.AuthUserSetting.UserName)
                    Else
                        Dim tempmsg As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        If Not m_Fault Is Nothing Then
                            tempmsg = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("DeleteUserAuthData", False, _srcUserInfo.AuthUserSetting.UserName)
                        ' The first rejected deletion stops the loop; users already deleted stay
                        ' deleted.
                        Return False
                    End If
                End If
            Next
            Return True

        Catch ex As Exception
            ' Any exception ends the method with a generic failure log and False.
            log("DeleteUserAuthData", False, "Exception")
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Returns the biometric device type string from the device's permanent authentication
    ''' settings; the package builder receives it.
    ''' </summary>
    Protected Function GetBioType() As String
        Return Me.m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
    End Function

    ''' <summary>
    ''' Uploads all users' authentication data in one package request instead of one request per
    ''' user.
    ''' </summary>
    Public Function WriteUserAuthDataByPackage(_UserInfoCollection As CUserInfoCollection) As Boolean

        If Not isSupportUser() Then Return True
        If Not isSupportAuthDevice() Then Return True
        ' Here a Nothing or empty collection is checked explicitly before anything is prepared.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

        ' 20131108 No.12 対応
        ' デバイス設定として登録されている認証情報設定を使用する。
        Dim _AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        ' Both the primary and the secondary authentication type are handed to the package
        ' builder.
        Dim AuthDataType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()

        Dim nRetryCount As Integer = 0
        Dim nTimeOut As Integer = 1000

        '同時転送数	
        Dim nMaxTransNum As Integer = 0
        Dim nNowTnum As Integer = 0
        ' flg starts True because this request always carries the package file as an attachment.
        Dim flg As Boolean = True
        Dim _appReqSetPackageData As New CAppReqSetPackageData
        ' The package file name comes from getAttachFileName, and the Finally block deletes that
        ' file.
        Dim _strPackageFileName As String = getAttachFileName("tmppkgz0") 'filename
        ' _hstAllProgress holds one entry, "SetUserAuthDataMsg", whose value is the sub-table the
        ' package builder fills per user.
        Dim _hstSubResultAllProgress As New Hashtable
        Dim _hstAllProgress As New Hashtable


        Try
            _appReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey
            _appReqSetPackageData.LockKey = Me.m_LockKey
            ' Biometric selects biometric data, None returns True with nothing sent, and every
            ' other type selects card data.
            Select Case _AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    _appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                    Return True
                Case Else
                    _appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
            End Select
            ' Reporting is switched on, with this object's m_MyAddress and m_CurrentCallbackPort
            ' as the report target.
            _appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            _appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
            _appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            ' The package adds records in CSV format, with the start flag left off.
            _appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            _appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            _appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' The ID is raised before use, so with a previous value of 4 both the request and the
            ' progress table use 5.
            Me.m_FileID += 1
            _appReqSetPackageData.FileID = Me.m_FileID

            Dim resp As String
            ' The request is serialized before the package file is built; both must exist before
            ' the send.
            Dim message As String = CXmlSerializeUtility.GetSerializedXml(_appReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            ' Builds the package file from the whole collection and fills the per-user progress
            ' sub-table.
            CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, _strPackageFileName, _UserInfoCollection, _AuthDataType, AuthDataType2, Me.GetBioType(), _hstSubResultAllProgress)

            Me.myLogger.XmlLog("WriteUserAuthDataByPackage_In", message)
            resp = Me.m_Req.Request("AppReqSetPackageData", nRetryCount, nTimeOut, message, _strPackageFileName, flg)
            Me.myLogger.XmlLog("WriteUserAuthDataByPackage_Out", resp)
            Me.m_Response = resp
            Me.myLogger.log(_strPackageFileName, "WriteUserAuthDataByPackage_AttachmentFile", "")
            ' The progress table is stored under the file ID before the reply is checked, so an
            ' entry exists even for a rejected request.
            _hstAllProgress.Add("SetUserAuthDataMsg", _hstSubResultAllProgress)
            Me.m_HashTableFileID(Me.m_FileID) = _hstAllProgress
            If CMessageUtility.IsAck(resp, Me.m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("UserAuthData"))
            Else
                ' Unlike the per-item methods, fault parsing is not wrapped here; if it throws,
                ' the outer Catch logs the same failure and returns False.
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                Me.GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            End If
            Return True

        Catch ex As Exception
            log("SetPackageData", False, GetMessageResource("UserAuthData"))
            Return False
        Finally
            ' 20140522 削除処理を追加
            If (System.IO.File.Exists(_strPackageFileName)) Then
                ' Runs on every exit path, including the early return for type None, when no
                ' package file was built and the existence check skips the delete.
                System.IO.File.Delete(_strPackageFileName)
            End If
        End Try

    End Function


End Class
End Namespace
