' Deletes user authentication data and settings on the target device, and sends user
' authentication data and S/MIME settings to it as package uploads. Each request is built as XML
' around the shared m_AuthKey and m_LockKey and sent through m_Req, with the request and reply
' logged. The last reply is kept in m_Response. A negative reply fills m_Fault through
' GetOpenApiError and makes the method return False. The package writers serialize a
' CAppReqSetPackageData and write an attachment to a temporary file through CMessageUtility. They
' send both together, file the send keys in m_HashTableFileID under a freshly incremented
' m_FileID, and delete the temporary file in Finally. When the device lacks the needed feature,
' each method returns True without contacting the device.
#Region "using"
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV613
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
#End Region

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence


        ''' <summary>
        ''' Deletes the stored authentication data of each listed user, one request per user. It
        ''' returns True when the device lacks user or authentication-device support, or when every
        ''' user is either skipped or acknowledged. It returns False on the first negative reply or
        ''' on any exception.
        ''' </summary>
        Public Function DeleteUserAuthData(_UserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection) As Boolean
            '10.1 認証機能対応か。
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If

            '実体を持っているAuthDataTypeを取得する
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim countcollect As Integer = 0
            Try
                ' A Nothing collection throws at Count inside the Try and so ends in the catch
                ' with False. An empty collection runs no iterations and returns True.
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim strDeviceAuthMethod As String = ""      '本体認証方式
                    Dim eAuthDataType As CUserAuthData.AuthDataTypeEnum = CType(3, CUserAuthData.AuthDataTypeEnum) '本体認証方式の共通形式

                    Dim uiSrc As DataObjectV613.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)

                    Dim uiDst As DataObjectV613.Device.UserAuth.CUserInfo = Nothing

                    Dim nAuthNo As Integer = 0
                    ' AuthNo is text. Only a value that parses as Integer is looked up in the
                    ' device-side user list. A non-numeric number, or one not found on the device,
                    ' leaves uiDst Nothing, and that user is skipped below with no request and no
                    ' log entry.
                    If Integer.TryParse(uiSrc.AuthUserSetting.AuthNo, nAuthNo) Then
                        uiDst = m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(nAuthNo)
                    End If

                    If uiDst Is Nothing Then
                        Continue For
                    End If

                    ' The type that selects the delete method comes from the device's copy of the
                    ' user (uiDst), combined with the device-wide type. The AuthNo and
                    ' AuthDataArea placed in the request come from the caller's copy (uiSrc).
                    AuthDataType = ConvertAuthDataType(GetAuthDataType(), uiDst.UserAuthData.AuthDataType)

                    ' Biometric maps to BiometricAuth, and each listed card technology maps to
                    ' CardAuth. Any other converted type leaves the method empty.
                    Select Case AuthDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            strDeviceAuthMethod = "BiometricAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            strDeviceAuthMethod = "CardAuth"
                            Exit Select
                        Case Else
                            ' 対象外
                    End Select


                    '対象外
                    If strDeviceAuthMethod.Equals("") Then
                        ' Users with no delete method are skipped silently and do not count as
                        ' failures.
                        Continue For
                    End If

                    ' The progress index runs over the whole input, so skipped users still advance
                    ' it. For example, the third of five users reports "3/5" even when the first
                    ' two were skipped.
                    RaiseEvent NowExcutingStatus(CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg") & (i + 1).ToString() & "/" & _UserInfoCollection.Count.ToString())


                    Dim strTemp As String = "<AppReqDeleteUserAuthData>" _
                    + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    + "<LockKey>{1}</LockKey>" _
                    + "<AuthNo>{2}</AuthNo>" _
                    + "<DeviceAuthMethod>{3}</DeviceAuthMethod>" _
                    + "<AuthDataArea>{4}</AuthDataArea>" _
                    + "</AppReqDeleteUserAuthData>"
                    Dim strSend As String = String.Format(strTemp, m_AuthKey, m_LockKey, uiSrc.AuthUserSetting.AuthNo, strDeviceAuthMethod, uiSrc.UserAuthData.AuthDataArea)

                    myLogger.xmlLog("DeleteUserAuthData_In", strSend)
                    Dim strReceive As String = m_Req.Request("AppReqDeleteUserAuthData", 0, 1000, strSend)
                    myLogger.xmlLog("DeleteUserAuthData_Out", strReceive)

                    ' m_Response is overwritten on every request, acknowledged or not, so after a
                    ' failure it holds the reply that caused it.
                    m_Response = strReceive

                    ' The first negative reply stops the loop with False. Users acknowledged
                    ' earlier in the loop have already been deleted, and nothing here restores
                    ' them.
                    If CMessageUtility.IsAck(strReceive, m_MessageNamespace) Then
                        countcollect = countcollect + 1
                        log("DeleteUserAuthData", True, uiSrc.AuthUserSetting.UserName)
                    Else
                        ' Exceptions while reading the fault are swallowed here, so the failure is
                        ' still logged under the user name and returned as False rather than
                        ' reaching the outer catch.
                        Try
                            m_Fault = CMessageUtility.GetFault(strReceive, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errmsg1 As String = ""
                        If m_Fault IsNot Nothing Then
                            errmsg1 = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("DeleteUserAuthData", False, uiSrc.AuthUserSetting.UserName)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Any other exception, from the lookup, the type conversion or the request, is
                ' logged with the text "Exception" in place of a user name.
                log("DeleteUserAuthData", False, "Exception")
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Reads the biometric device type string from the device's permanent authentication-device
        ''' setting. WriteUserAuthDataByPackage passes it to the package builder.
        ''' </summary>
        Protected Function GetBioType() As String
            Return m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        End Function

        ''' <summary>
        ''' Sends the authentication data of every listed user to the device in one package upload
        ''' rather than one request per user. It returns True when support is missing, when the list
        ''' is Nothing or empty, or when the device-wide type is None.
        ''' </summary>
        Public Function WriteUserAuthDataByPackage(_UserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection) As Boolean
            '10.1 認証機能対応か。
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            '実体を持っているAuthDataTypeを取得する
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' The second type from GetAuthDataType2 goes only to MakeAuthDataPackageData,
            ' alongside the first.
            Dim DefaultAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
            Dim nRetryIntervalTime As Integer = 0
            Dim nRetryCount As Integer = 0
            Dim nConnectionTimeOut As Integer = 1000
            Dim nMaxRetryCount As Integer = 0
            Dim nNow As Integer = 0
            Dim result As Boolean = True
            Dim package As New CAppReqSetPackageData()
            ' The temporary attachment path is deleted in Finally on every exit from the Try,
            ' including the early return for type None.
            Dim tempFileName As String = getAttachFileName("tmppkgz0")
            Dim hashResult As System.Collections.Hashtable
            Dim hashSendKeyTemp As System.Collections.Hashtable

            Dim strTemp As String
            Dim strReceive As String

            hashResult = New System.Collections.Hashtable
            hashSendKeyTemp = New System.Collections.Hashtable

            Try
                package.OperatorInfo.AuthKey = m_AuthKey
                package.LockKey = m_LockKey
                ' The device-wide type picks the package item. Biometric sends biometric data,
                ' None returns True before any file is written or request sent, and every other
                ' type is sent as card data.
                Select Case AuthDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        package.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                        Exit Select
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        Return True
                    Case Else
                        package.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                ' The report is pointed at m_MyAddress and m_CurrentCallbackPort. Add, CSV and
                ' StartFlag Off are fixed for every call.
                package.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                package.ReportInfo.Address = m_MyAddress
                package.ReportInfo.PortNo = m_CurrentCallbackPort
                package.Operation = CAppReqSetPackageData.OperationEnum.Add
                package.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                package.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' Each package takes the next m_FileID. The same number keys the entry stored in
                ' m_HashTableFileID below, which ties this upload to its send keys.
                m_FileID += 1
                package.FileID = CInt(m_FileID)
                strTemp = CXmlSerializeUtility.GetSerializedXml(package, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The builder writes the attachment to tempFileName from the user list and both
                ' types, using the major and minor parts of m_OapVersion and m_ProductName, and
                ' fills hashSendKeyTemp. If m_OapVersion is not a Version, DirectCast throws and
                ' the catch returns False.
                CMessageUtility.MakeAuthDataPackageData(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, tempFileName, _UserInfoCollection, AuthDataType, DefaultAuthDataType, GetBioType(), hashSendKeyTemp)
                myLogger.xmlLog("WriteUserAuthDataByPackage_In", strTemp)

                strReceive = m_Req.Request("AppReqSetPackageData", nRetryCount, nConnectionTimeOut, strTemp, tempFileName, result)
                myLogger.xmlLog("WriteUserAuthDataByPackage_Out", strReceive)
                m_Response = strReceive

                myLogger.log(tempFileName, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' The entry is registered after the request returns, whether or not the reply is
                ' an acknowledgement. It holds the single key "SetUserAuthDataMsg", which points
                ' at the send keys.
                hashResult.Add("SetUserAuthDataMsg", hashSendKeyTemp)
                m_HashTableFileID(m_FileID) = hashResult

                If CMessageUtility.IsAck(strReceive, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' GetFault and GetOpenApiError are not guarded here. A throw from either skips
                    ' the log line below, and the outer catch logs the failure and returns False
                    ' instead.
                    m_Fault = CMessageUtility.GetFault(strReceive, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
            Catch ex As Exception
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' The attachment is removed after success, failure or exception alike, so no
                ' temporary package file outlives the call.
                If File.Exists(tempFileName) Then
                    File.Delete(tempFileName)
                End If
            End Try
            Return True
        End Function

#Region "アドレス帳"
        ''' <summary>
        ''' Uploads S/MIME settings for address book entries as one package, in the same flow as
        ''' WriteUserAuthDataByPackage. The builder matches SMimeList against the device's
        ''' AbbrCollection. It returns True without contacting the device when the feature is
        ''' unsupported or the list is Nothing or empty.
        ''' </summary>
        Public Function WriteAbbrSmimeByPackage(SMimeList As List(Of DataObjectV613.Device.Address.Parameter.CSMimeSetting), bActiveJobChk As Boolean) As Boolean
            '16.1 S/MIME対応か。
            If Not isSupportAbbr() Then
                Return True
            End If
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim nRetryIntervalTime As Integer = 0
            Dim nRetryCount As Integer = 0
            Dim nConnectionTimeOut As Integer = 1000
            Dim nMaxRetryCount As Integer = 0
            Dim nNow As Integer = 0
            Dim result As Boolean = True
            Dim package As New CAppReqSetPackageData()
            Dim tempFileName As String = getAttachFileName("tmppkgsa0")
            Dim hashResult As Hashtable
            Dim hashSendKeyTemp As Hashtable
            Dim strSend As String
            Dim strReceive As String

            hashResult = New Hashtable
            hashSendKeyTemp = New Hashtable

            Try
                package.OperatorInfo.AuthKey = m_AuthKey
                ' When bActiveJobChk is True, the lock key is left out and ActiveJobCheck is
                ' requested instead. When it is False, the held m_LockKey is sent and no check is
                ' requested.
                If bActiveJobChk Then
                    package.LockKey = Nothing
                    package.ActiveJobCheck = True
                Else
                    package.LockKey = m_LockKey
                    package.ActiveJobCheck = False
                End If
                package.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                package.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                package.ReportInfo.Address = m_MyAddress
                package.ReportInfo.PortNo = m_CurrentCallbackPort
                package.Operation = CAppReqSetPackageData.OperationEnum.Add
                package.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                package.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                package.FileID = CInt(m_FileID)
                strSend = CXmlSerializeUtility.GetSerializedXml(package, GetType(CAppReqSetPackageData), m_MessageNamespace)

                CMessageUtility.MakeAbbrSmimePackageData(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, tempFileName, SMimeList, m_targetDevice.DeviceData.Address.AbbrCollection, hashSendKeyTemp)
                myLogger.xmlLog("WriteAbbrSmimeByPackage_In", strSend)

                strReceive = m_Req.Request("AppReqSetPackageData", nRetryCount, nConnectionTimeOut, strSend, tempFileName, result)
                myLogger.xmlLog("WriteAbbrSmimeByPackage_Out", strReceive)
                m_Response = strReceive

                ' The program-key writer uses the same "SetSMimeMsg" key, so the two uploads are
                ' told apart only by their file ID.
                hashResult.Add("SetSMimeMsg", hashSendKeyTemp)
                m_HashTableFileID(m_FileID) = hashResult

                myLogger.log(tempFileName, "WriteAbbrSmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(strReceive, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(strReceive, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If
            Catch
                ' This bare Catch returns False without a log line, unlike the catch in
                ' WriteUserAuthDataByPackage.
                Return False
            Finally
                If File.Exists(tempFileName) Then
                    File.Delete(tempFileName)
                End If
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Mirrors WriteAbbrSmimeByPackage for program keys. It is gated by isSupportProgramKey,
        ''' sends the ProgramSmime item, matches against the device's ProgramKeyCollection and uses
        ''' its own temporary file prefix.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackage(SMimeList As List(Of DataObjectV613.Device.Address.Parameter.CSMimeSetting), bActiveJobChk As Boolean) As Boolean
            '16.1 S/MIME対応か。
            If Not isSupportProgramKey() Then
                Return True
            End If
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If
            Dim nRetryIntervalTime As Integer = 0
            Dim nRetryCount As Integer = 0
            Dim nConnectionTimeOut As Integer = 1000
            Dim nMaxRetryCount As Integer = 0
            Dim nNow As Integer = 0
            Dim result As Boolean = True
            Dim package As New CAppReqSetPackageData()
            Dim tempFileName As String = getAttachFileName("tmppkgsp0")
            Dim hashResult As Hashtable
            Dim hashSendKeyTemp As Hashtable
            Dim strSend As String
            Dim strReceive As String

            hashResult = New Hashtable
            hashSendKeyTemp = New Hashtable

            Try
                package.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    package.LockKey = Nothing
                    package.ActiveJobCheck = True
                Else
                    package.LockKey = m_LockKey
                    package.ActiveJobCheck = False
                End If
                package.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                package.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                package.ReportInfo.Address = m_MyAddress
                package.ReportInfo.PortNo = m_CurrentCallbackPort

                package.Operation = CAppReqSetPackageData.OperationEnum.Add
                package.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                package.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                package.FileID = CInt(m_FileID)
                strSend = CXmlSerializeUtility.GetSerializedXml(package, GetType(CAppReqSetPackageData), m_MessageNamespace)

                CMessageUtility.MakeProgramKeySmimePackageData(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, tempFileName, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, hashSendKeyTemp)
                myLogger.xmlLog("WriteProgramKeySmimeByPackage_In", strSend)

                strReceive = m_Req.Request("AppReqSetPackageData", nRetryCount, nConnectionTimeOut, strSend, tempFileName, result)
                myLogger.xmlLog("WriteProgramKeySmimeByPackage_Out", strReceive)
                m_Response = strReceive

                hashResult.Add("SetSMimeMsg", hashSendKeyTemp)
                m_HashTableFileID(m_FileID) = hashResult

                myLogger.log(tempFileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(strReceive, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(strReceive, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
            Catch
                Return False
            Finally
                If File.Exists(tempFileName) Then
                    File.Delete(tempFileName)
                End If
            End Try
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Deletes the authentication setting of each listed user by AuthNo, with AllItem false and
        ''' the user's own BoxOperation. Unlike DeleteUserAuthData, it does not check
        ''' isSupportAuthDevice or look the user up on the device, so AuthNo is sent exactly as
        ''' given. The first negative reply returns False, and users processed before it stay
        ''' deleted.
        ''' </summary>
        Public Function DeleteUserAuthSetting(_UserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection) As Boolean
            '10.1 認証機能対応か。
            If Not isSupportUser() Then
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim retryCount As Integer = 0
            Dim connectionTimeOut As Integer = 1000

            Dim countcollect As Integer = 0
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim uiSrc As DataObjectV613.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)

                    RaiseEvent NowExcutingStatus(CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg") & (i + 1).ToString() & "/" & _UserInfoCollection.Count.ToString())

                    Dim strTemp As String = "<AppReqDeleteUserAuthSetting>" _
                    + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    + "<LockKey>{1}</LockKey>" _
                    + "<AllItem>false</AllItem>" _
                    + "<AuthNo>{2}</AuthNo>" _
                    + "<BoxOperation>{3}</BoxOperation>" _
                    + "</AppReqDeleteUserAuthSetting>"
                    ' Placeholders in order: AuthKey, LockKey, AuthNo and BoxOperation, inserted
                    ' as plain text.
                    Dim strSend As String = String.Format(strTemp, m_AuthKey, m_LockKey, uiSrc.AuthUserSetting.AuthNo, uiSrc.AuthUserSetting.BoxOperation)

                    myLogger.xmlLog("DeleteUserAuthSetting_In", strSend)
                    Dim strReceive As String = m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, connectionTimeOut, strSend)
                    myLogger.xmlLog("DeleteUserAuthSetting_Out", strReceive)

                    m_Response = strReceive

                    If CMessageUtility.IsAck(strReceive, m_MessageNamespace) Then
                        countcollect = countcollect + 1
                        log("DeleteUser", True, uiSrc.AuthUserSetting.UserName)
                    Else
                        ' A throw while reading the fault reaches the catch below and returns
                        ' False with nothing logged.
                        m_Fault = CMessageUtility.GetFault(strReceive, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteUser", False, uiSrc.AuthUserSetting.UserName)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Deletes every user setting in a single request with AllItem true. IsBoxDelete chooses
        ''' BoxOperation "Delete"; the default of False sends "Public". No per-user loop or progress
        ''' event is involved.
        ''' </summary>
        Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean
            '10.1 認証機能対応か。
            If Not isSupportUser() Then
                Return True
            End If

            Dim retryCount As Integer = 0
            Dim connectionTimeOut As Integer = 1000

            Try
                Dim strSend As String
                If IsBoxDelete Then
                    strSend = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete")
                Else
                    strSend = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public")
                End If

                myLogger.xmlLog("DeleteUserAll_In", strSend)
                Dim strReceive As String = m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, connectionTimeOut, strSend)
                myLogger.xmlLog("DeleteUserAll_Out", strReceive)

                m_Response = strReceive

                If CMessageUtility.IsAck(strReceive, m_MessageNamespace) Then
                    log("DeleteUserAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strReceive, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteUserAll", False)
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
            End Try
            Return True
        End Function

    End Class
End Namespace
