' Pushes user authentication records, public-user settings, authentication-device data and S/MIME
' certificates to the device by building OpenAPI request XML and sending it through m_Req.Request.
' Each request carries the session's m_AuthKey and m_LockKey, is logged before and after sending,
' and its raw reply is stored in m_Response. CMessageUtility.IsAck decides success. On a fault,
' the reply is parsed into m_Fault and GetOpenApiError is called, and the method returns False. A
' capability that is not supported, or input that is empty, returns True so that callers can treat
' a skipped step as success. Temporary attachment files are written to m_DataFolder or to a
' package file name and are deleted after the request.
Imports System.Xml.Serialization
Imports System.Threading
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace SdkLibV515s.ComSequence
  Partial Public MustInherit Class CSdkSequence

#Region "Field"

    'Openapi

    'Delegate, event

#End Region

#Region "Write User"


    ''' <summary>
    ''' User情報設定 （ユーザーごと多重度=0以上1以下）
    ''' </summary>
    Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

      ' An unsupported feature is not an error, so it returns True and the caller's sequence goes
      ' on.
      If isSupportUser() = False Then
        Return True '非対応
      End If

      ' Nothing and an empty collection are handled the same way, and no request is sent for
      ' either.
      If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
        Return True '情報なし
      End If

      Dim Result As Boolean

      Dim num As Integer = 0
      Dim timeout As Integer = 1000

      ' Auto=true and OverWrite=false ask the device to create a new record rather than replace an
      ' existing one. WritePublicUser uses the opposite pair.
      Dim myCreateCondition_Auto As Boolean = True
      Dim myCreateCondition_OverWrite As Boolean = False

      Dim counter As Integer = 0

      Try

        ' Users are sent one request each, in collection order. The loop stops at the first user
        ' the device rejects.
        For i = 0 To _UserInfoCollection.Count - 1
          Dim _userinfo As CUserInfo = _UserInfoCollection.Item(i)

          ' Only records flagged Appended are registered here. Modified and unchanged users are
          ' skipped.
          If _userinfo.EditFlag <> CEnumDefine.EEditFlag.Appended Then
            Continue For
          End If

          '単一レコード登録用に一旦放り込む
          _userinfo.AuthUserSetting.AuthNo = "0"
          ' AuthNo is reset to "0" before the element is built, so the request carries 0 instead
          ' of a number. The device's assigned number replaces it on success.
          Dim userinfoelement As String = CMessageUtility.GetAuthUserSettingMessage(_userinfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
          Dim strMessage As String
          Dim strResponse As String

          ' The request is assembled by string formatting, not by serialization. Booleans are
          ' lowered to "true"/"false" to match XML boolean text.
          strMessage = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, myCreateCondition_Auto.ToString.ToLower, myCreateCondition_OverWrite.ToString.ToLower, m_LockKey, userinfoelement)

          myLogger.XmlLog("WriteUserAuthSettingForAppend_In", strMessage)

          ' Every call in this file passes a transaction number of 0 and a timeout of 1000.
          strResponse = m_Req.Request("AppReqSetUserAuthSetting", num, timeout, strMessage)

          myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", strResponse)

          ' m_Response always holds the last raw reply, including a fault reply, for callers to
          ' inspect.
          m_Response = strResponse

          ' On success the device-assigned AuthNo is written back into the caller's CUserInfo
          ' object. This changes the input collection in place, and any later auth-data request
          ' for that same object sends this number.
          If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
            _userinfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(strResponse, m_MessageNamespace)
            counter += 1
            log("RegistUserAuthSetting", True, _userinfo.AuthUserSetting.UserName)
          Else
            Dim FaultMessage As String = ""
            ' If the fault cannot be parsed, the error is swallowed and m_Fault keeps whatever it
            ' held before.
            Try
              m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
              GetOpenApiError()
            Catch ex As Exception

            End Try

            If Not m_Fault Is Nothing Then
              FaultMessage = m_Fault.detail.Result.ErrorDetails
            End If
            log("RegistUserAuthSetting", False, _userinfo.AuthUserSetting.UserName)
            ' Users registered before this one stay registered with their new AuthNo. Users after
            ' it are not attempted.
            Return False
          End If
        Next

        Result = True
      Catch ex As Exception
        ' Any exception in the loop, including one from the request call, becomes a False result.
        log("RegistUserAuthSetting", False, "Exception")
        Result = False

      Finally
        'NOP
      End Try

      Return Result

    End Function


    ''' <summary>
    ''' User情報設定 Package （多重度*）
    ''' </summary>
    Public Function WriteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

      ' The same guards as the single-record append apply: unsupported or empty input returns
      ' True.
      If isSupportUser() = False Then
        Return True '非対応
      End If

      If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
        Return True '情報なし
      End If

      Dim myPackageData As CAppReqSetPackageData
      Dim Result As Boolean

      Dim num As Integer = 0
      Dim timeout As Integer = 1000

      Dim cnt As Integer = 0
      Dim attachCnt As Integer = 0
      Dim myAttach As Boolean = True

      ' One package request registers the whole collection. The user rows travel as a CSV
      ' attachment rather than in the XML body.
      myPackageData = New CAppReqSetPackageData

      Dim userSettingCsvFilename As String = getAttachFileName("tmppkgu0")

      Dim hashBody As Hashtable = New Hashtable()
      Dim hash As Hashtable = New Hashtable()

      Try
        myPackageData.OperatorInfo.AuthKey = m_AuthKey
        myPackageData.LockKey = m_LockKey
        myPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
        ' Report info enabled with this host's address and callback port tells the device where to
        ' report the package's outcome.
        myPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
        myPackageData.ReportInfo.Address = m_MyAddress
        myPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
        myPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
        myPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
        myPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
        ' m_FileID is incremented before use, so each package in the session gets a new ID, for
        ' example 4 to 5.
        m_FileID = m_FileID + 1
        myPackageData.FileID = m_FileID

        Dim strMessage As String
        Dim strResponse As String

        ' The package header is produced by XML serialization under m_MessageNamespace, unlike the
        ' hand-formatted user requests.
        strMessage = CXmlSerializeUtility.GetSerializedXml(myPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

        ' This writes the CSV for every user in the collection to userSettingCsvFilename and fills
        ' hashBody. The OpenAPI major and minor version and the product name go into that data.
        CMessageUtility.MakeUserPackageData(
          m_OapVersion.Major.ToString(),
          m_OapVersion.Minor.ToString(),
          m_ProductName,
          userSettingCsvFilename,
          _UserInfoCollection,
          hashBody)

        myLogger.XmlLog("WriteUserByPackage_In", strMessage)

        ' The CSV file is passed as the attachment with the attach flag set. The file must
        ' therefore already exist when this call is made.
        strResponse = m_Req.Request("AppReqSetPackageData", num, timeout, strMessage, userSettingCsvFilename, myAttach)

        myLogger.XmlLog("WriteUserByPackage_Out", strResponse)

        m_Response = strResponse

        myLogger.log(userSettingCsvFilename, "WriteUserByPackage_AttachmentFile", "")

        ' The message table is stored under the new FileID before the reply is checked, so an
        ' entry exists even when the device rejects the package.
        hash.Add("RegistUserAuthSettingMsg", hashBody)
        m_HashTableFileID.Item(m_FileID) = hash

        If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
          log("SetPackageData", True, GetMessageResource("UserSetting"))
        Else
          ' Unlike the other methods, fault parsing is not guarded here. A parse exception goes to
          ' the outer Catch and returns False without a log entry.
          m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
          GetOpenApiError()
          log("SetPackageData", False, GetMessageResource("UserSetting"))
          Return False
        End If
        Result = True

      Catch ex As Exception
        Result = False

      Finally
        ' The temporary CSV is removed on every path, whether the result is success, fault or
        ' exception.
        executedCount = cnt
        If File.Exists(userSettingCsvFilename) Then
          File.Delete(userSettingCsvFilename)
        End If

      End Try

      Return Result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' マスターIDから公開ユーザーを設定する
    ''' </summary>
    Public Function WritePublicUser() As Boolean
      ' The device's own public-user setting is pushed only when its authentication settings
      ' report public mode as on.
      If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
        Return True
      End If


      Dim Result As Boolean

      Dim TransId As Integer
      Dim timeout As Integer = 1000

      Dim myCreateCondition_Auto As Boolean

      ' Auto=false with OverWrite=true replaces the existing public-user record instead of
      ' creating a new one.
      myCreateCondition_Auto = False

      Dim myCreateCondition_OverWrite As Boolean

      myCreateCondition_OverWrite = True

      Try
        Dim myPublicUserInfo As CUserInfo
        myPublicUserInfo = New CUserInfo
        ' A copy is sent so that building the message cannot alter the device model's stored
        ' public-user setting.
        myPublicUserInfo.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy

        ' The password is stripped or kept according to the device's current authentication mode.
        Dim userinfoelement As String = CMessageUtility.GetAuthUserSettingMessage(myPublicUserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))


        Dim strMessage As String
        Dim strResponse As String

        strMessage = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, myCreateCondition_Auto.ToString.ToLower, myCreateCondition_OverWrite.ToString.ToLower, m_LockKey, userinfoelement)

        myLogger.XmlLog("WritePublicUser_In", strMessage)

        ' TransId is never assigned, so it is sent as 0.
        strResponse = m_Req.Request("AppReqSetUserAuthSetting", TransId, timeout, strMessage)

        myLogger.XmlLog("WritePublicUser_Out", strResponse)

        m_Response = strResponse

        If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
          log("RegistPublicUserSetting", True)
        Else
          Dim FaultMessage As String = ""
          Try
            m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
            GetOpenApiError()
          Catch ex As Exception

          End Try

          If Not m_Fault Is Nothing Then
            FaultMessage = m_Fault.detail.Result.ErrorDetails
          End If
          log("RegistPublicUserSetting", False)
          Return False
        End If


        Result = True

      Catch ex As Exception
        log("RegistPublicUserSetting", False)
        Result = False


      Finally


      End Try

      Return Result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' パスワードを削除して送信する認証方式か判定する
    ''' </summary>
    Private Function IsDeletePassword(ByVal AuthType As CAuthMode) As Boolean
      ' Device authentication keeps the password in the message. MiddleServer, Server and None
      ' drop it. Any other or unknown type keeps it.
      Select Case AuthType.AuthType
        Case "Device"
          Return False
        Case "MiddleServer", "Server", "None"
          Return True
        Case Else
          Return False
      End Select

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' マスターIDから公開ユーザーを設定する
    ''' </summary>
    Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean

      ' This overload checks general public-user support instead of the device's public-mode flag.
      If isSupportPublicUser() = False Then
        Return True
      End If

      Dim Result As Boolean


      Dim TransId As Integer
      Dim timeout As Integer = 1000

      Dim myCreateCondition_Auto As Boolean

      myCreateCondition_Auto = False

      Dim myCreateCondition_OverWrite As Boolean

      myCreateCondition_OverWrite = True

      Try
        Dim myPublicUserInfo As CUserInfo
        myPublicUserInfo = New CUserInfo
        ' A Nothing argument throws here, is caught below, and gives False.
        myPublicUserInfo = _publicUserInfo.Copy

        ' The password is always removed for this overload, whatever the authentication mode.
        Dim userinfoelement As String = CMessageUtility.GetAuthUserSettingMessage(myPublicUserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), True)


        Dim strMessage As String
        Dim strResponse As String

        strMessage = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, myCreateCondition_Auto.ToString.ToLower, myCreateCondition_OverWrite.ToString.ToLower, m_LockKey, userinfoelement)

        myLogger.XmlLog("WritePublicUser_with_UserInfo_In", strMessage)

        strResponse = m_Req.Request("AppReqSetUserAuthSetting", TransId, timeout, strMessage)

        myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", strResponse)

        m_Response = strResponse

        If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
          log("RegistPublicUserSetting", True)
        Else
          Dim FaultMessage As String = ""
          Try
            m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
            GetOpenApiError()
          Catch ex As Exception

          End Try

          If Not m_Fault Is Nothing Then
            FaultMessage = m_Fault.detail.Result.ErrorDetails
          End If
          log("RegistPublicUserSetting", False)
          Return False
        End If


        Result = True

      Catch ex As Exception
        log("RegistPublicUserSetting", False)
        Result = False


      Finally


      End Try

      Return Result

    End Function

#End Region

#Region "Write User AuthData"

    ''' <summary>
    ''' 認証スイッチのデータ設定 
    ''' </summary>
    Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

      Dim Result As Boolean

      ' Both user support and authentication-device support are required. Either one missing
      ' returns True without sending anything.
      If isSupportUser() = False Then
        Return True '非対応
      End If

      If isSupportAuthDevice() = False Then
        Return True '非対応
      End If

      Dim myAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum
      ' The data type is read once and applied to every user in the loop.
      myAuthDataType = GetAuthDataType()

      Dim num As Integer = 0
      Dim timeout As Integer = 1000
      Dim myAttach As Integer = 100

      Dim myAuthFna As Boolean = False

      Dim strProgressTitle As String
      strProgressTitle = Logger.CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")

      Dim strProgressCounter As String
      ' The counter suffix uses the total user count, so progress reads, for example, "…3/10" even
      ' though skipped users send nothing.
      strProgressCounter = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count

      ' "Au101" is the value sent for BiometricAuthDeviceType unless the biometric branch replaces
      ' it.
      Dim _authDeviceType As String = "Au101"
      Dim myExternalDeviceRegiType As String = ""
      Dim authDataSize As Integer

      Dim DeviceChangedCount As Integer = 0

      Try

        ' The device's current user collection is scanned by index.
        For i = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
          Dim _userinfo As CUserInfo = m_targetDevice.DeviceData.Authentication.UserCollection.Item(i)

          ' DeviceDataB02 is indexed with the same i. Its collection must hold the same users in
          ' the same order, and an index past its end throws and ends the method with False.
          Dim _userinfoB02 As CUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)


          '編集フラグが「追加」 かつ 認証スイッチのデータがある or
          '編集フラグが「変更」 かつ 認証スイッチのデータがある（既存データと異なる場合）
          If _userinfo.EditFlag = CEnumDefine.EEditFlag.Appended And _userinfo.UserAuthData.AuthData IsNot Nothing OrElse
            _userinfo.EditFlag = CEnumDefine.EEditFlag.Modified And _userinfo.UserAuthData.AuthData IsNot Nothing And _userinfo.UserAuthData.AuthData <> _userinfoB02.UserAuthData.AuthData Then
          Else
            ' Users are processed only if they are Appended with auth data, or Modified with auth
            ' data that differs from the B02 copy. All others are skipped.
            Continue For
          End If

          Dim DeviceRegiType As String = ""
          '認証方式 毎に処理
          Select Case myAuthDataType
            ' The biometric size is 47*8 = 376, and GetBioAuthType derives the device type from
            ' that size.
            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
              DeviceRegiType = "BiometricAuth"
              myExternalDeviceRegiType = ""
              authDataSize = 47 * 8
              _authDeviceType = GetBioAuthType(authDataSize)
            ' Felica, Mifare, Hid, LegicPid, MifarePid and HidIClass all use a size of 2*8 = 16.
            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "Felica"
              authDataSize = 2 * 8
            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "Mifare"
              authDataSize = 2 * 8
            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "Hid"
              authDataSize = 2 * 8
            ' FcfGeneral, FcfCampus and Ssfc use a size of 34*8 = 272.
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "FcfGeneral"
              authDataSize = 34 * 8
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "FcfCampus"
              authDataSize = 34 * 8
            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "Ssfc"
              authDataSize = 34 * 8
            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "LegicPid"
              authDataSize = 2 * 8
            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "MifarePid"
              authDataSize = 2 * 8
            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
              DeviceRegiType = "CardAuth"
              myExternalDeviceRegiType = "HidIClass"
              authDataSize = 2 * 8
          End Select

          '対応する認証情報があれば実行
          If DeviceRegiType.Equals("") = False AndAlso _userinfo.UserAuthData.AuthData IsNot Nothing AndAlso _userinfo.UserAuthData.AuthData.Length > 0 Then
            ' A data type with no matching case leaves DeviceRegiType empty, so that user is
            ' skipped silently. The progress event fires only for users actually sent.
            RaiseEvent NowExcutingStatus(strProgressTitle & (i + 1) & strProgressCounter)
            '認証データ足りない場合、先にストリング後方にF補完
            _userinfo.UserAuthData.AuthData = _userinfo.UserAuthData.AuthData.PadRight(authDataSize * 2, "F"c)

            ' Short AuthData has already been right-padded with 'F' to twice authDataSize, for
            ' example 16 gives 32 characters. PadRight never shortens longer data. The file name
            ' combines AuthNo with a random number to keep temporary files apart.
            Dim FILEpath As String = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", _userinfo.AuthUserSetting.AuthNo, m_rnd.Next())
            ' The padded data is written to a binary attachment file sized by authDataSize.
            CMessageUtility.MakeAttachDataFile(FILEpath, _userinfo.UserAuthData.AuthData, authDataSize)


            Dim strMessage As String
            Dim strResponse As String


            ' The same authDataSize that shaped the file is reported in AuthDataSize. The two must
            ' agree.
            strMessage = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>", m_AuthKey, m_LockKey, _userinfo.AuthUserSetting.AuthNo, DeviceRegiType, myExternalDeviceRegiType, _authDeviceType, authDataSize)

            ' Biometric requests carry no card type, so the empty CardType element is removed
            ' entirely.
            If myAuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
              strMessage = strMessage.Replace("<CardType></CardType>", "")
            End If
            myLogger.XmlLog("WriteUserAuthData_In", strMessage)
            myAuthFna = True
            Try
              ' A failed send deletes the temporary file and then rethrows. The outer Catch turns
              ' that into False.
              strResponse = m_Req.Request("AppReqSetUserAuthData", num, timeout, strMessage, FILEpath, myAuthFna)
            Catch
              If File.Exists(FILEpath) Then
                File.Delete(FILEpath)
              End If
              Throw
            End Try

            myLogger.XmlLog("WriteUserAuthData_Out", strResponse)

            m_Response = strResponse

            myLogger.log(FILEpath, "WriteUserAuthData_AttachmentFile", "")

            Try
              ' A cleanup failure is ignored, so a locked temporary file does not turn a sent
              ' request into a failure.
              If File.Exists(FILEpath) Then
                File.Delete(FILEpath)
              End If
            Catch ex As Exception

            End Try

            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
              ' Only acknowledged users are counted.
              DeviceChangedCount += 1
              log("SetUserAuthData", True, _userinfo.AuthUserSetting.UserName)
            Else

              Dim FaultMessage As String = ""
              Try
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
              Catch ex As Exception

              End Try

              If Not m_Fault Is Nothing Then
                FaultMessage = m_Fault.detail.Result.ErrorDetails
              End If
              log("SetUserAuthData", False, _userinfo.AuthUserSetting.UserName)
              ' The first rejected user ends the method, and later users are not sent.
              Return False
            End If
          End If

        Next

        Result = True

      Catch ex As Exception
        log("SetUserAuthData", False, "Exception")
        Result = False

      Finally
        ' executedCount is set on every exit path. After a failure it reports how many users
        ' succeeded before it.
        executedCount = DeviceChangedCount

      End Try

      Return Result

    End Function

#End Region

#Region "Write ABBR S/MIME"

    ''' <summary>
    ''' S/MIME証明書情報をSDKごしに設定する
    ''' </summary>
    Public Function WriteAbbrSmime(ByVal SMimeList As CSMimeSettingList) As Boolean

      Dim Result As Boolean

      ' The method needs both address-book support and S/MIME-setting support.
      If isSupportAbbr() = False Then
        Return True '非対応
      End If

      If isSupportSetSmime() = False Then
        Return True '非対応
      End If

      ' Nothing and an empty list both return True without any request being sent.
      If SMimeList Is Nothing Then
        Return True
      End If

      If SMimeList.Count = 0 Then
        Return True
      End If

      Dim num As Integer = 0
      Dim timeout As Integer = 1000

      Dim cnt As Integer = 0

      Dim myAuthFna As Boolean = False
      '-------------------------------
      ' 組み立て
      '-------------------------------

      Dim strProgressTitle As String
      strProgressTitle = Logger.CResourceUtility.GetResourceMessage("SetSMimeMsg")

      Dim strProgressCounter As String
      strProgressCounter = "/" & SMimeList.Count

      Dim size As Integer

      Dim mySMime As CSMimeSetting

      Try
        For i = 0 To SMimeList.Count - 1
          ' Progress is raised for every certificate, for example "…1/3", before its file is
          ' built.
          RaiseEvent NowExcutingStatus(strProgressTitle & (i + 1) & strProgressCounter)

          mySMime = SMimeList.Item(i)
          ' Each certificate gets its own temporary file, named from AddressNo and a random
          ' number.
          Dim strFILEpath As String = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", mySMime.AddressNo, m_rnd.Next())

          Dim strMessage As String
          Dim strResponse As String

          ' The certificate data is written to the attachment file, and size is then reported as
          ' CertSize.
          CMessageUtility.MakeAttachDataFile(strFILEpath, mySMime.CertData, size)

          '-------------------------------
          ' Appリクエスト
          '-------------------------------
          strMessage = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, mySMime.AddressType, mySMime.AddressNo, size)

          myLogger.XmlLog("WriteAbbrSmime_In", strMessage)

          myAuthFna = True

          ' The certificate file is sent as the attachment of the request.
          strResponse = m_Req.Request("AppReqSetSMime", num, timeout, strMessage, strFILEpath, myAuthFna)

          myLogger.XmlLog("WriteAbbrSmime_Out", strResponse)

          ' The attachment path is logged before the file is deleted.
          m_Response = strResponse
          'ログに添付ファイルを残す
          myLogger.log(strFILEpath, "WriteAbbrSmime_AttachmentFile", "")

          Try
            ' A deletion failure is ignored so that it does not hide the device's reply.
            If File.Exists(strFILEpath) Then
              File.Delete(strFILEpath)
            End If
          Catch ex As Exception

          End Try

          '-------------------------------
          ' AppRes
          '-------------------------------
          If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
            ' cnt counts the acknowledged certificates.
            log("Regist_SMIME", True, mySMime.AddressNo)
            cnt += 1

          Else

            Dim FaultMessage As String = ""
            Try
              m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
              GetOpenApiError()
            Catch ex As Exception

            End Try

            If Not m_Fault Is Nothing Then
              FaultMessage = m_Fault.detail.Result.ErrorDetails
            End If
            log("Regist_SMIME", False, mySMime.AddressNo)
            ' Processing stops at the first rejected certificate, and earlier certificates remain
            ' set.
            Return False
          End If
        Next
        Result = True

      Catch ex As Exception
        Dim ExceptionMessage As String = ex.Message
        log("WriteAbbrSmime", False, "Exception")

        ' An exception returns False directly. The Finally block still runs before the method
        ' exits.
        Return False
      Finally
        ' The loop variable is cleared on every exit path.
        mySMime = Nothing

      End Try

      Return Result

    End Function


#End Region

  End Class
End Namespace
