' Writes each user's authentication data (card data or biometric data) to the device, sending one
' request per user with the data attached as a temporary binary file. For each user, the auth
' method, card type and data size come from the device's auth data type combined with the user's
' own type. Users without usable data are skipped; for the rest the data is padded to size,
' written to a file and sent as AppReqSetUserAuthData through m_Req, and the file is then deleted.
' Progress is raised through NowExcutingStatus, and replies and faults go into the shared
' m_Response and m_Fault. A second method reports whether the licence reference setting differs
' between the before and after device data.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.ComSequence

Namespace SdkLibV64s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Properties"

#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Writing UserAuthData.
        ''' </summary>
        ''' <param name="_UserInfoCollection">Specifies UserInfo.</param>
        ''' <returns>Specifies whether Writing UserAuthData is completed or not.</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection, Optional ByVal isRestore As Boolean = False) As Boolean
            ' A device without user support or without auth-device support is treated as success,
            ' and nothing is sent.
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            ' This starting value is replaced for every user inside the loop.
            Dim _authDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' nWaitCnt is never assigned, so 0 is passed to m_Req.Request along with nRetry.
            Dim nWaitCnt As Integer
            Dim nRetry As Integer = 1000
            Dim nTimeout As Integer = 100
            Dim isAttachData As Boolean = False
            ' c is the data size in bytes. It goes into AuthDataSize and sets the padding length.
            ' It is declared outside the loop, so a branch that does not set it keeps the previous
            ' user's value.
            Dim c As Integer
            Dim _UserInfo As CUserInfo
            Dim _AuthDataFile As String
            Dim cardType As String = ""
            ' bioAuthType is changed only in the Biometric branch, yet it is sent in
            ' BiometricAuthDeviceType for card users too.
            Dim bioAuthType As String = "Au102"
            Dim successCount As Integer = 0

            Dim strProgressMsg As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' For example, 25 users give "/25", so the third user shows the message followed by
            ' "3/25".
            Dim totalCntMsg As String = "/" & _UserInfoCollection.Count.ToString()
            Dim _DeviceAuthMethod As String = ""

            Dim _strAppReqSetUserAuthData As String
            Dim strResXml As String

            Try
                ' An empty collection skips the loop and returns True without any request.
                For index As Integer = 0 To _UserInfoCollection.Count - 1
                    _UserInfo = _UserInfoCollection.Item(index)
                    _DeviceAuthMethod = ""
                    ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                    _authDataType = ConvertAuthDataType(GetAuthDataType(), _UserInfo.UserAuthData.AuthDataType)
                    ' Most card types use a fixed 16 bytes, and FcfGeneral, FcfCampus and Ssfc use
                    ' 272. Multiple takes its size from the data length.
                    Select Case _authDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            _DeviceAuthMethod = "BiometricAuth"
                            cardType = ""
                            bioAuthType = GetBioAuthType(c)
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "Felica"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "Mifare"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "Hid"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "FcfGeneral"
                            c = 272
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "FcfCampus"
                            c = 272
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "Ssfc"
                            c = 272
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "LegicPid"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "MifarePid"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "HidIClass"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCaPrivate
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "FelicaPrivate"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "Multiple"
                            If _UserInfo.UserAuthData.AuthData Is Nothing Then
                                If _UserInfo.UserAuthData.AuthData2 IsNot Nothing Then
                                    c = _UserInfo.UserAuthData.AuthData2.Length \ 2
                                End If
                            Else
                                ' AuthData is a hex string with two characters per byte, so the
                                ' size is half its length; e.g. 32 characters give c = 16. When
                                ' AuthData is Nothing, the size is taken from AuthData2 in the
                                ' same way.
                                c = _UserInfo.UserAuthData.AuthData.Length \ 2
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            _DeviceAuthMethod = "CardAuth"
                            cardType = "Android"
                            c = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            _DeviceAuthMethod = "CardAuth"
                            cardType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            If _UserInfo.UserAuthData.AuthData Is Nothing Then
                            Else
                                c = _UserInfo.UserAuthData.AuthData.Length \ 2
                            End If
                    End Select

                    ' A user with no auth method or no AuthData is still sent if AuthData2 has
                    ' characters, or if AuthData has characters and AuthData2 exists. Otherwise
                    ' the user is skipped with no progress event. For example, AuthData Nothing
                    ' with AuthData2 "A1B2" is sent, while both Nothing is skipped.
                    If _DeviceAuthMethod.Equals("") OrElse _UserInfo.UserAuthData.AuthData Is Nothing Then
                        If _UserInfo.UserAuthData.AuthData IsNot Nothing AndAlso _UserInfo.UserAuthData.AuthData.Length > 0 AndAlso _UserInfo.UserAuthData.AuthData2 IsNot Nothing Then
                        ElseIf _UserInfo.UserAuthData.AuthData2 IsNot Nothing AndAlso _UserInfo.UserAuthData.AuthData2.Length > 0 Then
                        Else
                            Continue For
                        End If
                    End If

                    ' The count uses the collection position, so skipped users leave gaps in the
                    ' numbering.
                    RaiseEvent NowExcutingStatus(strProgressMsg + (index + 1).ToString() + totalCntMsg)
                    ' The random suffix keeps file names distinct when the same AuthNo appears
                    ' more than once.
                    _AuthDataFile = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", _UserInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                    ' AuthDataArea picks which string is padded and written. PadRight fills with
                    ' 'F' up to c*2 characters, so c = 16 and "1234" give "1234" plus 28 'F'.
                    ' Longer strings are not cut. The padded value is stored back into the
                    ' caller's user object.
                    If _UserInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                        _UserInfo.UserAuthData.AuthData = _UserInfo.UserAuthData.AuthData.PadRight(c * 2, Chr(&H46))
                        If _UserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(_AuthDataFile, _UserInfo.UserAuthData.AuthData, c)
                        Else
                            CMessageUtility.MakeAttachDataFile(_AuthDataFile, _UserInfo.UserAuthData.AuthData, c)
                        End If
                    ElseIf _UserInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                        _UserInfo.UserAuthData.AuthData2 = _UserInfo.UserAuthData.AuthData2.PadRight(c * 2, Chr(&H46))
                        If _UserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(_AuthDataFile, _UserInfo.UserAuthData.AuthData2, c)
                        Else
                            CMessageUtility.MakeAttachDataFile(_AuthDataFile, _UserInfo.UserAuthData.AuthData2, c)
                        End If
                    End If

                    ' Multiple is sent to the device under the card type name ExtraCardType_143.
                    If cardType = "Multiple" Then
                        cardType = "ExtraCardType_143"
                    End If
                    _strAppReqSetUserAuthData = "<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                "<LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType>" &
                                                "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>"

                    strResXml = String.Format(_strAppReqSetUserAuthData, m_AuthKey, m_LockKey,
                                              _UserInfo.AuthUserSetting.AuthNo, _DeviceAuthMethod, cardType, bioAuthType, _UserInfo.UserAuthData.AuthDataArea, c)
                    ' Biometric users have an empty cardType, so the empty CardType element is
                    ' dropped from the request.
                    If _authDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        strResXml = strResXml.Replace("<CardType></CardType>", "")
                    End If
                    isAttachData = True
                    ' Xmlをログに出力する.
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", strResXml)
                    Dim strRes As String = Nothing
                    Try
                        ' isAttachData is always True here, so every request carries the temporary
                        ' file. If the call throws, the Finally below still deletes the file
                        ' before the outer Catch returns False.
                        strRes = m_Req.Request("AppReqSetUserAuthData", nWaitCnt, nRetry, strResXml, _AuthDataFile, isAttachData)
                        ' Xmlをログに出力する.
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", strRes)
                        m_Response = strRes
                        ' ファイルが存在しているかチェックし、あれば削除する.
                        myLogger.log(_AuthDataFile, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                    Finally
                        ' The temporary file is removed whether the device accepted it or not, or
                        ' the request threw. An error while deleting is ignored so it cannot turn a
                        ' written user into a failure.
                        Try
                            If File.Exists(_AuthDataFile) Then
                                File.Delete(_AuthDataFile)
                            End If
                        Catch ex As Exception
                        End Try
                    End Try
                    ' An acknowledged reply counts as written.
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        successCount += 1
                        'Write device was success
                        log("SetUserAuthData", True, _UserInfoCollection.Item(index).AuthUserSetting.UserName)
                    Else
                        ' Errors while parsing the fault are swallowed so the failure is still
                        ' logged and handled below.
                        Try
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            Call GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim strErrorMsg As String = ""
                        If m_Fault IsNot Nothing Then
                            strErrorMsg = m_Fault.detail.Result.ErrorDetails
                        End If
                        'Write device was error
                        log("SetUserAuthData", False, _UserInfoCollection.Item(index).AuthUserSetting.UserName)
                        ' Outside restore mode, the first rejected user ends the method with
                        ' False, and users written before it stay on the device. In restore mode
                        ' the rejection is counted and the loop goes on, so the method still
                        ' returns True.
                        If Not isRestore Then
                            Return False
                        Else
                            successCount += 1
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exception.
                log("SetUserAuthData", False, "Exception")
                ' Any exception, including one while padding or building the file, is logged as a
                ' failure and reported as False.
                Return False
            Finally
                _UserInfo = Nothing
            End Try
        End Function




#End Region

#Region "protected Methods"






        ''' <summary>
        ''' Returns True when the licence reference setting in m_BeforeDeviceData differs from the
        ''' one in m_AfterDeviceData. The comparison relies on CReferLicenceSetting's Equals.
        ''' </summary>
        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim referLicenseBefore As CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim referLicenseAfter As CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting

            Return Not referLicenseBefore.Equals(referLicenseAfter)
        End Function


#End Region

    End Class
End Namespace
