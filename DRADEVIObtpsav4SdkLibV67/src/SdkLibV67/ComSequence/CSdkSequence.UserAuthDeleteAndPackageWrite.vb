' Pushes user-authentication deletions, authentication-data and S/MIME package writes, and
' track-list reads to a target device by exchanging XML messages through m_Req.Request. Each
' public method first checks a device capability and returns True without sending anything when
' that capability is absent. It then builds the request XML, either by filling a string template
' with String.Format or by serializing a CAppReqSetPackageData object. It logs the request and
' reply, keeps the raw reply in m_Response, and on a non-ACK reply fills m_Fault and calls
' GetOpenApiError before returning False. The three package writers share the m_FileID counter and
' the m_HashTableFileID table, and each builds a temporary attachment file that its Finally block
' deletes.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.SdkException
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.OpenAPISDK.BaseLayer.ConditionSpecifiedTypes
Imports DRADEVIO.OpenAPISDK.BaseLayer.OpenApiMessage
Imports DRADEVIO.OpenAPISDK.BaseLayer


Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

        '引数がセットされて参照されるクラス本体

        '通信関連（関数内共通でも、別関数へと引き回す場合でもほとんど必要）

        ' OAPライブラリリクエストオブジェクト

        ' OAPからのレスポンス

        '汎用メソッド群

        ''' <summary>
        ''' ユーザー認証データ削除メソッド
        ''' </summary>
        ''' <param name="_UserInfoCollection">削除したいユーザーを示すID(現行はAuthNo)</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthData(ByVal _UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection) As Boolean

            ' 対象装置がユーザー認証をサポートしていなければ処理をスキップ
            If Not Me.isSupportUser() Then
                ' A device without user authentication counts as success, not failure, so the
                ' caller gets True and no request is sent.
                Return True
            End If

            ' 対象装置が認証デバイス設定をサポートしていなければ処理をスキップ
            If Not Me.isSupportAuthDevice() Then
                ' Both capability checks must pass before any user is examined, and either one
                ' missing ends the call with True.
                Return True
            End If

            ' Device-wide authentication data type, read once and combined with each user's own
            ' stored type at the ConvertAuthDataType call inside the loop.
            Dim _AuthDataType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType()
            Dim _AuthItemTargetDeviceCommon As DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum
            Dim _FaceTimeout As Integer = 0
            ' Face timeout 0 and response timeout 1000 are passed unchanged to every m_Req.Request
            ' call in this method.
            Dim _ResponseTimeout As Integer = 1000
            Dim _MaxCount As Integer = 100
            Dim _CurrentCount As Integer = 0
            Dim _AuthDataTypeTemp As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            Dim iAuthNo As Integer
            Dim targetUser As DataObjectV67.Device.UserAuth.CUserInfo
            Dim chkUser As DataObjectV67.Device.UserAuth.CUserInfo = Nothing
            Dim AuthType As String

            ' StartState and EndState frame the progress text raised per user, for example
            ' StartState & "3" & "/5" for the third of five users.
            Dim StartState As String = Logger.CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
            ' The collection must not be Nothing, because Count is read here before the Try block
            ' and there is no earlier Nothing check in this method.
            Dim EndState As String = "/" & _UserInfoCollection.Count

            _AuthItemTargetDeviceCommon = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
            iAuthNo = 0

            Try
                ' Users are handled in collection order, and the first rejected user ends the call
                ' with False, so deletions already acknowledged for earlier users stay on the
                ' device.
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    targetUser = _UserInfoCollection(i)
                    AuthType = ""

                    ' AuthNo is held as text, and a user whose AuthNo does not parse as an Integer
                    ' (for example "A1") is skipped with no request and no log entry.
                    If Integer.TryParse(targetUser.AuthUserSetting.AuthNo, iAuthNo) Then

                        ' The number is looked up in the device's cached user collection, and a
                        ' user not found there is skipped by the Continue For below.
                        chkUser = Me.m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(iAuthNo)

                        If chkUser Is Nothing Then
                            Continue For
                        End If

                        ' The method sent to the device comes from ConvertAuthDataType, which
                        ' combines the device-wide type with the type stored on the cached device
                        ' user (chkUser), not on the caller's user.
                        _AuthDataTypeTemp = Me.ConvertAuthDataType(_AuthDataType, chkUser.UserAuthData.AuthDataType)

                        ' Biometric maps to "BiometricAuth" and each listed card family maps to
                        ' "CardAuth". Any other value, such as None, leaves AuthType empty, so
                        ' that user is skipped.
                        Select Case _AuthDataTypeTemp
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                AuthType = "BiometricAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                AuthType = "CardAuth"
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                                AuthType = "CardAuth"

                        End Select

                        ' Only users with a mapped method raise progress and get a request. The
                        ' progress number uses the loop index, so with three users and the first
                        ' skipped, the second reports "2/3".
                        If Not AuthType.Equals("") Then
                            RaiseEvent NowExcutingStatus(StartState & CStr(i + 1) & EndState)

                            ' The placeholders are filled in order with AuthKey, LockKey, the
                            ' caller's original AuthNo text, the mapped method and the caller's
                            ' AuthDataArea. Values are inserted verbatim by String.Format.
                            Dim sXMLRequest As String = "<AppReqDeleteUserAuthData>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "<AuthNo>{2}</AuthNo>" & _
                                                        "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                                                        "<AuthDataArea>{4}</AuthDataArea>" & _
                                                        "</AppReqDeleteUserAuthData>"

                            '値を設定する
                            sXMLRequest = String.Format(sXMLRequest, m_AuthKey, m_LockKey, targetUser.AuthUserSetting.AuthNo, AuthType, targetUser.UserAuthData.AuthDataArea)


                            myLogger.XmlLog("DeleteUserAuthData_In", sXMLRequest)
                            Dim sXMLResponse As String
                            ' Sends the message synchronously by name, and the reply XML string is
                            ' the only result used afterwards.
                            sXMLResponse = m_Req.Request("AppReqDeleteUserAuthData", _FaceTimeout, _ResponseTimeout, sXMLRequest)
                            myLogger.XmlLog("DeleteUserAuthData_Out", sXMLResponse)
                            ' m_Response holds only the latest raw reply and is overwritten by
                            ' every request, so after a failure it holds the rejecting reply.
                            m_Response = sXMLResponse


                            ' The acknowledgement is judged by parsing the reply in the message
                            ' namespace kept in m_MessageNamespace.
                            If Utility.CMessageUtility.IsAck(sXMLResponse, Me.m_MessageNamespace) Then
                                _CurrentCount += 1


                                log("DeleteUserAuthData", True, targetUser.AuthUserSetting.UserName)
                            Else
                                ' Fault extraction has its own empty Catch, so a reply that cannot
                                ' be read as a fault still leads to the failure log and the False
                                ' return instead of the outer handler.
                                Try
                                    m_Fault = Utility.CMessageUtility.GetFault(sXMLResponse, Me.m_MessageNamespace)
                                    Me.GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                Dim strErrorDetails As String = ""
                                ' If GetFault threw, m_Fault still holds whatever it held before
                                ' this call, which is why it is tested for Nothing before its
                                ' detail is read.
                                If (Not m_Fault Is Nothing) Then
                                    strErrorDetails = m_Fault.detail.Result.ErrorDetails
                                End If
                                Me.log("DeleteUserAuthData", False, targetUser.AuthUserSetting.UserName)
                                ' Stops at the first rejected user and leaves the remaining users
                                ' unprocessed.
                                Return False
                            End If
                        End If
                    End If

                Next i

                ' Reached when every user was either acknowledged or skipped, which includes an
                ' empty collection.
                Return True

            Catch ex As Exception
                ' Any exception, including one thrown inside m_Req.Request, is logged with
                ' "Exception" in place of a user name and reported as False.
                log("DeleteUserAuthData", False, "Exception")
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' Returns the biometric device type string from the target device's cached permanent admin
        ''' settings, which WriteUserAuthDataByPackage passes to the package builder.
        ''' </summary>
        Protected Function GetBioType() As String

            Dim sbioType As String = Me.m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

            Return sbioType

        End Function

        ''' <summary>
        ''' ユーザー認証データ書き込みメソッド
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザー認証データコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection) As Boolean

            ' 対象装置がユーザー認証をサポートしていなければ処理をスキップ
            If Not Me.isSupportUser() Then
                ' An unsupported feature counts as success, so no file is created and no request
                ' is sent.
                Return True
            End If

            ' 対象装置が認証デバイス設定をサポートしていなければ処理をスキップ 
            If Not Me.isSupportAuthDevice() Then
                Return True
            End If

            ' A Nothing or empty collection also returns True before the temporary file name is
            ' taken, so nothing is sent.
            If (_UserInfoCollection Is Nothing) OrElse (_UserInfoCollection.Count = 0) Then
                Return True
            End If

            ' The primary type chooses the request item below, and both the primary and secondary
            ' types are handed to the CSV package builder.
            Dim _AuthDataType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType()
            Dim _AuthDataType2 As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType2()

            Dim _SetPackageData_Filepath As String
            Dim _FaceTimeout As Integer = 0
            Dim _ResponseTimeout As Integer = 1000
            Dim _MaxCount As Integer = 100
            Dim _CurrentCount As Integer = 0
            Dim _isObserveFile As Boolean = True
            Dim _strRequestXML As String
            Dim _strResponseXML As String
            Dim _request As Utility.Message.CAppReqSetPackageData = New Utility.Message.CAppReqSetPackageData
            Dim _newKeyCollection As Hashtable = New Hashtable
            Dim _newHashTableFileID As Hashtable = New Hashtable

            ' Temporary attachment path built from the given prefix. It is taken before the Try,
            ' and the Finally block deletes the file after success, rejection or exception.
            _SetPackageData_Filepath = Me.getAttachFileName("tmppkgz0")

            Try
                _request.OperatorInfo.AuthKey = m_AuthKey
                _request.LockKey = m_LockKey

                ' Biometric selects BiometricAuthData, None returns True without sending, and
                ' every other value, including each card type, selects CardAuthData.
                Select Case _AuthDataType
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        _request.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        Return True
                    Case Else
                        _request.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.CardAuthData

                End Select

                ' The report settings carry this client's address and current callback port so the
                ' device can send its report of the package there.
                _request.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                _request.ReportInfo.Address = m_MyAddress
                _request.ReportInfo.PortNo = m_CurrentCallbackPort
                ' Package settings: add operation, CSV format and start flag off, the same values
                ' the two S/MIME writers use.
                _request.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                _request.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                _request.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter is increased before use, so each package request carries a
                ' new ID. For example, 4 becomes 5, and 5 is also the key used for
                ' m_HashTableFileID below.
                m_FileID = m_FileID + 1
                _request.FileID = m_FileID

                ' The request object is serialized into the message namespace before the
                ' attachment is built, and only this XML text goes into the request body.
                _strRequestXML = Utility.CXmlSerializeUtility.GetSerializedXml(_request _
                                                                                , GetType(Utility.Message.CAppReqSetPackageData) _
                                                                                , m_MessageNamespace)

                ' Writes the CSV package for all users into the temporary file and fills
                ' _newKeyCollection. It must run before the request, because that file is sent as
                ' the attachment.
                Utility.CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString() _
                                                                , m_ProductName, _SetPackageData_Filepath, _UserInfoCollection _
                                                                , _AuthDataType, _AuthDataType2, GetBioType(), _newKeyCollection)

                myLogger.XmlLog("WriteUserAuthDataByPackage_In", _strRequestXML)

                ' Sends the serialized XML together with the attachment path. The observe flag is
                ' passed as True.
                _strResponseXML = m_Req.Request("AppReqSetPackageData" _
                                                , _FaceTimeout _
                                                , _ResponseTimeout _
                                                , _strRequestXML _
                                                , _SetPackageData_Filepath _
                                                , _isObserveFile)

                myLogger.XmlLog("WriteUserAuthDataByPackage_Out", _strResponseXML)

                m_Response = _strResponseXML

                ' Records the attachment path in the log before the file is deleted in the Finally
                ' block.
                myLogger.log(_SetPackageData_Filepath, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' The key collection is stored under "SetUserAuthDataMsg" for this FileID before
                ' the reply is checked, so it is kept even when the device rejects the package.
                ' Item assignment replaces any earlier entry with the same ID instead of throwing.
                _newHashTableFileID.Add("SetUserAuthDataMsg", _newKeyCollection)
                m_HashTableFileID.Item(m_FileID) = _newHashTableFileID

                ' An acknowledged reply logs success with the localized "UserAuthData" label.
                ' Anything else is treated as a rejection.
                If Utility.CMessageUtility.IsAck(_strResponseXML, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, Me.GetMessageResource("UserAuthData"))
                Else
                    ' Unlike in DeleteUserAuthData, a failure in GetFault here is not caught
                    ' locally, so it reaches the outer Catch, which logs the same failure and
                    ' returns False.
                    m_Fault = Utility.CMessageUtility.GetFault(_strResponseXML, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, Me.GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions from serialization, package building or the request all end here as a
                ' logged failure.
                log("SetPackageData", False, Me.GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' The temporary attachment is deleted only if it exists, which covers the early
                ' return for None and exceptions thrown before the file was written.
                If File.Exists(_SetPackageData_Filepath) Then
                    File.Delete(_SetPackageData_Filepath)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Smime（アドレス帳）書き込みメソッド
        ''' </summary>
        ''' <param name="SMimeList">Smime書き込みコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As DataObjectV67.Device.Address.Parameter.CSMimeSettingList) As Boolean

            ' 対象装置がアドレス帳サポートしていなければ処理をスキップ
            If Not Me.isSupportAbbr() Then
                ' Without address-book support this returns True and sends nothing.
                Return True
            End If

            ' A Nothing or empty list returns True before any temporary file name is created.
            If (SMimeList Is Nothing) OrElse (SMimeList.Count = 0) Then
                Return True
            End If

            Dim _SetPackageData_Filepath As String
            Dim _FaceTimeout As Integer = 0
            Dim _ResponseTimeout As Integer = 1000
            Dim _MaxCount As Integer = 100
            Dim _CurrentCount As Integer = 0
            Dim _isObserveFile As Boolean = True
            Dim _strRequestXML As String
            Dim _strResponseXML As String
            Dim _request As Utility.Message.CAppReqSetPackageData = New Utility.Message.CAppReqSetPackageData
            Dim _newKeyCollection As Hashtable = New Hashtable
            Dim _newHashTableFileID As Hashtable = New Hashtable

            ' Separate file-name prefix for the address-book S/MIME package, so its attachment has
            ' its own name.
            _SetPackageData_Filepath = Me.getAttachFileName("tmppkgsa0")
            Try
                _request.OperatorInfo.AuthKey = m_AuthKey
                _request.LockKey = m_LockKey
                ' Same request shape as the authentication-data package, but with the AbbrSmime
                ' item, and the item is fixed rather than chosen from a type.
                _request.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                _request.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                _request.ReportInfo.Address = m_MyAddress
                _request.ReportInfo.PortNo = m_CurrentCallbackPort
                _request.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                _request.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                _request.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' Draws the next ID from the same counter as the other package writers, so IDs
                ' stay unique across all three.
                m_FileID = m_FileID + 1
                _request.FileID = m_FileID

                _strRequestXML = Utility.CXmlSerializeUtility.GetSerializedXml(_request _
                                                                                , GetType(Utility.Message.CAppReqSetPackageData) _
                                                                                , m_MessageNamespace)

                ' The builder receives the device's cached address-book collection along with the
                ' S/MIME list and fills _newKeyCollection while writing the CSV attachment.
                Utility.CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString _
                                                                                    , m_OapVersion.Minor.ToString _
                                                                                    , m_ProductName _
                                                                                    , _SetPackageData_Filepath _
                                                                                    , SMimeList _
                                                                                    , m_targetDevice.DeviceData.Address.AbbrCollection _
                                                                                    , _newKeyCollection)

                myLogger.XmlLog("WriteAbbrSmimeByPackage_In", _strRequestXML)

                _strResponseXML = m_Req.Request("AppReqSetPackageData" _
                                                , _FaceTimeout _
                                                , _ResponseTimeout _
                                                , _strRequestXML _
                                                , _SetPackageData_Filepath _
                                                , _isObserveFile)

                myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", _strResponseXML)

                m_Response = _strResponseXML

                ' Keys are stored under "SetSMimeMsg" for this FileID before the reply is checked,
                ' and an existing entry for the same ID is replaced.
                _newHashTableFileID.Add("SetSMimeMsg", _newKeyCollection)
                m_HashTableFileID.Item(m_FileID) = _newHashTableFileID

                myLogger.log(_SetPackageData_Filepath, "WriteAbbrSmimeByPackage_AttachmentFile", "")

                ' An acknowledged reply logs success with the localized "AbbrSmime" label.
                ' Anything else fills m_Fault and returns False.
                If Utility.CMessageUtility.IsAck(_strResponseXML, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(_strResponseXML, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, Me.GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry, unlike the authentication-data
                ' writer. The Finally block still removes the attachment.
                Return False
            Finally
                If File.Exists(_SetPackageData_Filepath) Then
                    File.Delete(_SetPackageData_Filepath)
                End If
            End Try

        End Function

        ''' <summary>
        ''' ProgramKeySmime書き込みメソッド
        ''' </summary>
        ''' <param name="SMimeList">Smime書き込みコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As DataObjectV67.Device.Address.Parameter.CSMimeSettingList) As Boolean

            ' 対象装置が操作登録サポートしていなければ処理をスキップ
            If Not Me.isSupportProgramKey() Then
                ' Without program-key support this returns True and sends nothing.
                Return True
            End If

            ' A Nothing or empty list returns True before any temporary file name is created.
            If (SMimeList Is Nothing) OrElse (SMimeList.Count = 0) Then
                Return True
            End If

            Dim _SetPackageData_Filepath As String
            Dim _FaceTimeout As Integer = 0
            Dim _ResponseTimeout As Integer = 1000
            Dim _MaxCount As Integer = 100
            Dim _CurrentCount As Integer = 0
            Dim _isObserveFile As Boolean = True
            Dim _strRequestXML As String
            Dim _strResponseXML As String
            Dim _request As Utility.Message.CAppReqSetPackageData = New Utility.Message.CAppReqSetPackageData
            Dim _newKeyCollection As Hashtable = New Hashtable
            Dim _newHashTableFileID As Hashtable = New Hashtable

            ' Separate file-name prefix for the program-key S/MIME attachment.
            _SetPackageData_Filepath = Me.getAttachFileName("tmppkgsp0")
            Try
                _request.OperatorInfo.AuthKey = m_AuthKey
                _request.LockKey = m_LockKey
                ' The ProgramSmime item is what tells this request apart from the address-book
                ' S/MIME one. All other package settings are the same.
                _request.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                _request.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                _request.ReportInfo.Address = m_MyAddress
                _request.ReportInfo.PortNo = m_CurrentCallbackPort
                _request.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                _request.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                _request.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' Takes the next shared FileID, which is also the key under which this call's key
                ' collection is stored.
                m_FileID = m_FileID + 1
                _request.FileID = m_FileID

                _strRequestXML = Utility.CXmlSerializeUtility.GetSerializedXml(_request _
                                                                                , GetType(Utility.Message.CAppReqSetPackageData) _
                                                                                , m_MessageNamespace)

                ' Builds the CSV from the S/MIME list and the device's cached program-key
                ' collection, collecting the generated keys into _newKeyCollection.
                Utility.CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString _
                                                                                    , m_OapVersion.Minor.ToString _
                                                                                    , m_ProductName _
                                                                                    , _SetPackageData_Filepath _
                                                                                    , SMimeList _
                                                                                    , m_targetDevice.DeviceData.Address.ProgramKeyCollection _
                                                                                    , _newKeyCollection)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", _strRequestXML)

                _strResponseXML = m_Req.Request("AppReqSetPackageData" _
                                                , _FaceTimeout _
                                                , _ResponseTimeout _
                                                , _strRequestXML _
                                                , _SetPackageData_Filepath _
                                                , _isObserveFile)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", _strResponseXML)

                m_Response = _strResponseXML

                ' Uses the same "SetSMimeMsg" key as the address-book writer, so the two kinds of
                ' entry are told apart only by their FileID.
                _newHashTableFileID.Add("SetSMimeMsg", _newKeyCollection)
                m_HashTableFileID.Item(m_FileID) = _newHashTableFileID

                myLogger.log(_SetPackageData_Filepath, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                ' An acknowledged reply logs success with the localized "ProgramKeySmime" label,
                ' and a rejection returns False after filling m_Fault.
                If Utility.CMessageUtility.IsAck(_strResponseXML, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(_strResponseXML, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, Me.GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception returns False with no log entry, and the attachment is still
                ' removed in the Finally block.
                Return False
            Finally
                If File.Exists(_SetPackageData_Filepath) Then
                    File.Delete(_SetPackageData_Filepath)
                End If

            End Try

        End Function

        ''' <summary>
        ''' ユーザー認証登録情報一括削除メソッド
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection) As Boolean

            ' 対象装置がユーザー認証をサポートしていなければならない
            If Not Me.isSupportUser() Then
                ' Only user-authentication support is checked here. The authentication-device
                ' check used by DeleteUserAuthData is not applied.
                Return True
            End If

            ' コレクション数が0なら何もしない
            If (_UserInfoCollection Is Nothing) OrElse (_UserInfoCollection.Count = 0) Then
                Return True
            End If

            Dim _FaceTimeout As Integer = 0
            Dim _ResponseTimeout As Integer = 1000
            Dim _ret As Boolean = False
            Dim _isReturn As Boolean = True
            Dim _currentCount As Integer = 0
            Dim targetUser As DataObjectV67.Device.UserAuth.CUserInfo
            Dim _deleteState As String
            Dim _i As Integer

            ' Progress text such as StartState & "2" & "/4" is raised for every user, since none
            ' are skipped in this method.
            Dim StartState As String = Logger.CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            Dim EndState As String = "/" & _UserInfoCollection.Count

            Try
                ' Each user is sent as given. The AuthNo text is not parsed and not looked up in
                ' the device cache first, unlike in DeleteUserAuthData.
                For _i = 0 To _UserInfoCollection.Count - 1

                    targetUser = _UserInfoCollection.Item(_i)
                    RaiseEvent NowExcutingStatus(StartState & CStr(_i + 1) & EndState)

                    ' AllItem false limits the deletion to the single AuthNo, and BoxOperation is
                    ' taken from the user's own setting.
                    Dim sXMLRequest As String = "<AppReqDeleteUserAuthSetting>" & _
                                                "<OperatorInfo>" & _
                                                "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<LockKey>{1}</LockKey>" & _
                                                "<AllItem>false</AllItem>" & _
                                                "<AuthNo>{2}</AuthNo>" & _
                                                "<BoxOperation>{3}</BoxOperation>" & _
                                                "</AppReqDeleteUserAuthSetting>"

                    ' 値を設定する
                    sXMLRequest = String.Format(sXMLRequest, m_AuthKey, m_LockKey, targetUser.AuthUserSetting.AuthNo, targetUser.AuthUserSetting.BoxOperation)
                    myLogger.XmlLog("DeleteUserAuthSetting_In", sXMLRequest)
                    Dim sXMLResponse As String
                    sXMLResponse = m_Req.Request("AppReqDeleteUserAuthSetting", _FaceTimeout, _ResponseTimeout, sXMLRequest)
                    myLogger.XmlLog("DeleteUserAuthSetting_Out", sXMLResponse)
                    m_Response = sXMLResponse


                    ' The count of acknowledged deletions rises with each ACK, and each user's
                    ' success is logged by user name.
                    If Utility.CMessageUtility.IsAck(sXMLResponse, Me.m_MessageNamespace) Then
                        _currentCount += 1
                        log("DeleteUser", True, targetUser.AuthUserSetting.UserName)

                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(sXMLResponse, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        log("DeleteUser", False, targetUser.AuthUserSetting.UserName)
                        ' The first rejection ends the loop with False, and users deleted before
                        ' it stay deleted.
                        Return False

                    End If

                Next _i

                Return True


            Catch ex As Exception
                ' Any exception, including a Nothing user in the collection, returns False without
                ' a log entry.
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' ユーザー登録情報削除メソッド
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean

            ' 対象装置がユーザー認証をサポートしていなければ処理をスキップ
            If Not Me.isSupportUser() Then
                ' Without user-authentication support this returns True and sends nothing.
                Return True
            End If

            Dim _FaceTimeout As Integer = 0
            Dim _ResponseTimeout As Integer = 1000

            Try
                Dim sXMLRequest As String
                ' IsBoxDelete only chooses the BoxOperation value, "Delete" or "Public". Both
                ' variants send AllItem true and no AuthNo, so they target every user.
                If IsBoxDelete Then
                    sXMLRequest = String.Format("<AppReqDeleteUserAuthSetting>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<AllItem>true</AllItem>" & _
                        "<BoxOperation>{2}</BoxOperation>" & _
                        "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete")
                Else
                    sXMLRequest = String.Format("<AppReqDeleteUserAuthSetting>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<AllItem>true</AllItem>" & _
                        "<BoxOperation>{2}</BoxOperation>" & _
                        "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public")
                End If

                myLogger.XmlLog("DeleteUserAll_In", sXMLRequest)
                Dim sXMLResponse As String
                ' A single request covers all users, so there is no progress event and no per-user
                ' log.
                sXMLResponse = m_Req.Request("AppReqDeleteUserAuthSetting", _FaceTimeout, _ResponseTimeout, sXMLRequest)
                myLogger.XmlLog("DeleteUserAll_Out", sXMLResponse)
                m_Response = sXMLResponse

                If Utility.CMessageUtility.IsAck(sXMLResponse, Me.m_MessageNamespace) Then
                    ' Success and failure are logged without a user name, since no single user is
                    ' involved.
                    log("DeleteUserAll", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(sXMLResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("DeleteUserAll", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception during the exchange returns False without a log entry.
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' 履歴認証一覧取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetTrackSetting() As Boolean

            ' 対象装置が履歴認証をサポートしていなければ処理をスキップ
            If Not Me.isSupportTrack() Then
                ' Without track support this returns True, and the track collection is left as it
                ' was.
                Return True
            End If

            Dim _FaceTimeout As Integer = 0
            Dim _ResponseTimeout As Integer = 1000
            ' Page size used for both the requested Length and the stop test below.
            Dim _GetUserLimit As Integer = 100
            Dim _GetUserNum As Integer

            Try
                ' One-based page counter, and the offset of each page is derived from it.
                Dim _getCount As Integer = 1

                Do
                    ' The Start offset is (page - 1) * 100 + 1, so page 1 asks from 1, page 2 from
                    ' 101 and page 3 from 201, each with Length 100, for private tracks with
                    ' backup enabled.
                    Dim sXMLRequest As String = "" & _
                    "<AppReqGetTrackSetting>" & _
                      "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<TrackListCondition>" & _
                      "<TrackType>Private</TrackType>" & _
                        "<ObtainCondition>" & _
                          "<Type>OffsetList</Type>" & _
                          "<OffsetRange>" & _
                            "<Start>" & CStr(((_getCount - 1) * _GetUserLimit) + 1) & "</Start>" & _
                            "<Length>" & _GetUserLimit & "</Length>" & _
                          "</OffsetRange>" & _
                        "</ObtainCondition>" & _
                      "<BackUp>true</BackUp>" & _
                      "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                      "</TrackListCondition>" & _
                    "</AppReqGetTrackSetting>"

                    myLogger.XmlLog("GetTrackSetting_In", sXMLRequest)
                    Dim sXMLResponse As String
                    sXMLResponse = m_Req.Request("AppReqGetTrackSetting", _FaceTimeout, _ResponseTimeout, sXMLRequest)
                    myLogger.XmlLog("GetTrackSetting_Out", sXMLResponse)
                    m_Response = sXMLResponse
                    If Utility.CMessageUtility.IsAck(sXMLResponse, Me.m_MessageNamespace) Then

                        ' SetTrackList reads the acknowledged reply into the device's track
                        ' collection and returns the number of entries it found on that page.
                        _GetUserNum = Utility.CMessageUtility.SetTrackList(sXMLResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

                        ' A short page means the list has ended. For 250 entries, the pages return
                        ' 100, 100 and 50, and the loop exits after the third.
                        If _GetUserNum < _GetUserLimit Then
                            Exit Do
                        End If

                    Else
                        ' A rejected page fills m_Fault and returns False at once, and later pages
                        ' are not requested.
                        m_Fault = Utility.CMessageUtility.GetFault(sXMLResponse, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                    ' The loop stops after page 10, so at most 1000 entries are read. If page 10
                    ' is still full, the method returns True without asking for more.
                    _getCount += 1
                Loop Until _getCount > 10

                Return True

            Catch ex As Exception
                ' Any exception, including one thrown while parsing a page, returns False without
                ' a log entry.
                Return False
            End Try

        End Function

    End Class
End Namespace
