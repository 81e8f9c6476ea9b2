' Sends user authentication data, counter clears and changed administrator settings to a device by
' building request XML strings, passing them to m_Req.Request and checking each reply with
' CMessageUtility.IsAck. The per-user and per-track methods loop over their collections, raise
' NowExcutingStatus with an "n/total" progress text, log the XML going in and out, keep each reply
' in m_Response and, on a rejected reply, fill m_Fault through GetFault and GetOpenApiError.
' WriteAdminData compares m_BeforeDeviceData with m_AfterDeviceData through the isModified
' functions and calls the matching writer for each changed area in a fixed order, setting
' LastError when a writer fails. m_AuthKey and m_LockKey are inserted into every request XML built
' here.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence

Namespace SdkLibV65.ComSequence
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
            ' Both support checks return True, not False, so a device without user or
            ' authentication-device support counts as a successful write and sends nothing.
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            ' This starting value is replaced for every user inside the loop, and only the
            ' per-user value drives the Select Case and the biometric check further down.
            Dim _authDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim nWaitCnt As Integer
            ' nRetry and nWaitCnt, which keeps its default of 0, are passed unchanged to every
            ' m_Req.Request call in the loop.
            Dim nRetry As Integer = 1000
            Dim nTimeout As Integer = 100
            Dim isAttachData As Boolean = False
            Dim c As Integer
            Dim _UserInfo As CUserInfo
            Dim _AuthDataFile As String = Nothing
            Dim cardType As String = ""
            Dim bioAuthType As String = "Au102"
            Dim successCount As Integer = 0

            Dim strProgressMsg As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' The "/total" suffix is built once; with 5 users, the entry at index 2 produces the
            ' resource message followed by "3/5".
            Dim totalCntMsg As String = "/" & _UserInfoCollection.Count.ToString()
            Dim _DeviceAuthMethod As String = ""

            Dim _strAppReqSetUserAuthData As String
            Dim strResXml As String

            Try
                ' Entries are processed strictly in collection order, one request per user that is
                ' not skipped.
                For index As Integer = 0 To _UserInfoCollection.Count - 1
                    _UserInfo = _UserInfoCollection.Item(index)
                    ' Resetting the method here means an auth data type that matches no Case
                    ' leaves it empty, and the check below then decides whether the user is sent
                    ' at all.
                    _DeviceAuthMethod = ""
                    ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                    _authDataType = ConvertAuthDataType(GetAuthDataType(), _UserInfo.UserAuthData.AuthDataType)
                    ' c is the data size sent as AuthDataSize and also sets the padded length of
                    ' the hex string (c * 2 characters). It is 16 for most card types, 272 for
                    ' FcfGeneral, FcfCampus and Ssfc, and half the hex length for Multiple. When
                    ' no Case matches, cardType, c and bioAuthType keep the values left by the
                    ' previous user.
                    Select Case _authDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            _DeviceAuthMethod = "BiometricAuth"
                            cardType = ""
                            ' For biometric data, cardType is blanked so its empty element can be
                            ' stripped from the XML later, and c is passed to GetBioAuthType,
                            ' whose result is sent as BiometricAuthDeviceType.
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
                            ' With no AuthData, c is left at whatever the previous user set, or 0
                            ' for the first user.
                            If _UserInfo.UserAuthData.AuthData Is Nothing Then
                            Else
                                ' Integer division of the hex length gives the byte count. For
                                ' example, 20 hex characters give c = 10, and 21 characters also
                                ' give 10.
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

                    ' A user is sent when a method was chosen and AuthData is present. Otherwise
                    ' the user is still sent if AuthData has text and AuthData2 is not Nothing, or
                    ' if AuthData2 has text. For example, a user with Nothing in AuthData but
                    ' "AB12" in AuthData2 still goes to the device. All other users are skipped.
                    If _DeviceAuthMethod.Equals("") OrElse _UserInfo.UserAuthData.AuthData Is Nothing Then
                        If _UserInfo.UserAuthData.AuthData IsNot Nothing AndAlso _UserInfo.UserAuthData.AuthData.Length > 0 AndAlso _UserInfo.UserAuthData.AuthData2 IsNot Nothing Then
                        ElseIf _UserInfo.UserAuthData.AuthData2 IsNot Nothing AndAlso _UserInfo.UserAuthData.AuthData2.Length > 0 Then
                        Else
                            Continue For
                        End If
                    End If

                    ' Progress is raised only for users that are sent, but index + 1 also counts
                    ' skipped users, so the shown numbers can jump.
                    RaiseEvent NowExcutingStatus(strProgressMsg + (index + 1).ToString() + totalCntMsg)
                    ' The attachment path combines AuthNo with a random number from m_rnd. For
                    ' example, AuthNo 7 and random value 12345 give "authtemp_712345.bin" inside
                    ' m_DataFolder.
                    _AuthDataFile = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", _UserInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                    ' AuthDataArea decides which of the two hex strings is padded and written to
                    ' the attachment file. The padded string is stored back into the caller's
                    ' CUserInfo. For example, "1234" with c = 16 becomes "1234" followed by 28 'F'
                    ' characters (Chr(&H46)). PadRight never shortens a string that is already
                    ' longer.
                    If _UserInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                        _UserInfo.UserAuthData.AuthData = _UserInfo.UserAuthData.AuthData.PadRight(c * 2, Chr(&H46))
                        ' Cards whose CardType is ExtraCardType_117 use a separate attachment
                        ' writer; all others use MakeAttachDataFile with the same string and size.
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

                    ' The Multiple type is sent to the device as ExtraCardType_143. The rename
                    ' happens after the attachment is written, so it affects only the CardType
                    ' element.
                    If cardType = "Multiple" Then
                        cardType = "ExtraCardType_143"
                    End If
                    ' The placeholders are, in order: {0} auth key, {1} lock key, {2} AuthNo, {3}
                    ' method, {4} card type, {5} biometric device type, {6} data area and {7} size
                    ' c.
                    _strAppReqSetUserAuthData = "<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                "<LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType>" &
                                                "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>"

                    strResXml = String.Format(_strAppReqSetUserAuthData, m_AuthKey, m_LockKey,
                                              _UserInfo.AuthUserSetting.AuthNo, _DeviceAuthMethod, cardType, bioAuthType, _UserInfo.UserAuthData.AuthDataArea, c)
                    ' For biometric users cardType is "", so the empty CardType element is
                    ' removed. Card users keep their CardType and still carry bioAuthType, which
                    ' is either its "Au102" default or the last value returned by GetBioAuthType.
                    If _authDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        strResXml = strResXml.Replace("<CardType></CardType>", "")
                    End If
                    ' The attachment flag is set for every request sent from this loop, so each
                    ' request carries the temporary file.
                    isAttachData = True
                    ' Xmlをログに出力する.
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", strResXml)
                    Dim strRes As String = m_Req.Request("AppReqSetUserAuthData", nWaitCnt, nRetry, strResXml, _AuthDataFile, isAttachData)
                    ' Xmlをログに出力する.
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", strRes)
                    ' m_Response is overwritten for each user, so after the loop it holds only the
                    ' last reply.
                    m_Response = strRes
                    ' ファイルが存在しているかチェックし、あれば削除する.
                    myLogger.log(_AuthDataFile, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                    ' The temporary file is removed after every request, whether it succeeded or
                    ' not. Deletion errors are swallowed so they cannot turn an acknowledged write
                    ' into a failure.
                    Try
                        If File.Exists(_AuthDataFile) Then
                            File.Delete(_AuthDataFile)
                        End If
                    Catch ex As Exception
                    End Try
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        successCount += 1
                        'Write device was success
                        log("SetUserAuthData", True, _UserInfoCollection.Item(index).AuthUserSetting.UserName)
                    Else
                        ' Fault extraction is guarded so that a reply which cannot be parsed still
                        ' reaches the logging and return logic. If GetFault throws, m_Fault keeps
                        ' its earlier value.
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
                        ' In normal mode the first rejected user ends the method with False, and
                        ' later users are never sent. In restore mode the failure is counted and
                        ' the loop continues, so a restore returns False only on an exception.
                        If Not isRestore Then
                            Return False
                        Else
                            successCount += 1
                        End If
                    End If
                Next
                ' Reached when every sent user was acknowledged, or in restore mode regardless of
                ' rejections.
                Return True
            Catch ex As Exception
                ' The exception path tries once more to delete the current temporary file, because
                ' the exception may have occurred after the file was created but before the normal
                ' deletion ran.
                Try
                    If System.IO.File.Exists(_AuthDataFile) Then
                        System.IO.File.Delete(_AuthDataFile)
                    End If
                Catch
                End Try
                ' Exception.
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                _UserInfo = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Clear usercounter.
        ''' </summary>
        ''' <returns>Specifies wheather the counter is cleared or not.</returns>
        ''' <remarks></remarks>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' A Nothing or empty collection counts as success without contacting the device.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim nWaitCnt As Integer
            Dim nRetry As Integer = 1000
            Dim isLockKey = False
            Dim isAllItem = True
            Dim successCount As Integer = 0
            Dim _UserInfo As CUserInfo
            Dim strProgressMsg As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            Dim totalCntMsg As String = "/" & _UserInfoCollection.Count.ToString()

            Try
                For index As Integer = 0 To _UserInfoCollection.Count - 1
                    ' Only users flagged with IsExecuteCounterClear are sent, but the progress
                    ' index still counts every entry.
                    If _UserInfoCollection.Item(index).IsExecuteCounterClear Then
                        _UserInfo = _UserInfoCollection.Item(index)
                        RaiseEvent NowExcutingStatus(strProgressMsg + (index + 1).ToString() + totalCntMsg)

                        ' AllItem is false, so each request clears the counter of exactly one
                        ' user, identified by AuthNo, with UserType fixed to User.
                        Dim strResXmlAppReqClearAuthCounter = String.Format("<AppReqClearAuthCounter><OperatorInfo>" & _
                                                              "<AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey>" & _
                                                              "<AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>", _
                                                              m_AuthKey, m_LockKey, _UserInfo.AuthUserSetting.AuthNo)

                        ' Xmlをログに出力する.
                        myLogger.XmlLog("ClearUserCounter_In", strResXmlAppReqClearAuthCounter)
                        Dim strRes As String = m_Req.Request("AppReqClearAuthCounter", nWaitCnt, nRetry, strResXmlAppReqClearAuthCounter)
                        ' Xmlをログに出力する.
                        myLogger.XmlLog("ClearUserCounter_Out", strRes)
                        m_Response = strRes
                        ' The first rejected clear returns False at once. Clears already
                        ' acknowledged for earlier users are not undone.
                        If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            successCount += 1
                            log("ClearUserCounter", True, _UserInfoCollection.Item(index).AuthUserSetting.UserName)
                        Else
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            Call GetOpenApiError()
                            log("ClearUserCounter", False, _UserInfoCollection.Item(index).AuthUserSetting.UserName)
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                log("ClearUserCounter", False, "Exception")
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Clear TrackCounter.
        ''' </summary>
        ''' <returns>Specifies wheather the trackcounter is cleared or not.</returns>
        ''' <remarks></remarks>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' Like the user methods, an unsupported device returns True without sending anything.
            If Not isSupportTrack() Then
                Return True
            End If
            Dim nWaitCnt As Integer
            Dim nRetry As Integer = 1000
            Dim isLockKey = False
            Dim isAllItem = True
            Dim _TrackInfo As CTrackInfo

            Dim strProgressMsg As String = CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            Dim totalCntMsg As String = "/" & _TrackInfoCollection.Count.ToString()

            Try
                For index As Integer = 0 To _TrackInfoCollection.Count - 1
                    ' Only tracks flagged with IsExecuteCounterClear are cleared, one request per
                    ' track.
                    If _TrackInfoCollection.Item(index).IsExecuteCounterClear Then
                        RaiseEvent NowExcutingStatus(strProgressMsg + (index + 1).ToString() + totalCntMsg)

                        _TrackInfo = _TrackInfoCollection.Item(index)
                        ' Each request clears a single Private track counter, selected by TrackID,
                        ' because AllItem is false.
                        Dim strResXmlAppReqClearTrackCounter = String.Format("<AppReqClearTrackCounter><OperatorInfo>" &
                                                              "<AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey>" &
                                                              "<AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>",
                                                              m_AuthKey, m_LockKey, _TrackInfo.TrackSetting.TrackID)

                        ' Xmlをログに出力する.
                        myLogger.XmlLog("ClearTrackCounter_In", strResXmlAppReqClearTrackCounter)
                        Dim strRes As String = m_Req.Request("AppReqClearTrackCounter", nWaitCnt, nRetry, strResXmlAppReqClearTrackCounter)
                        ' Xmlをログに出力する.
                        myLogger.XmlLog("ClearTrackCounter_Out", strRes)
                        m_Response = strRes
                        If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            ' The log label is TrackName when it is non-empty and TrackInfo
                            ' otherwise. The same rule is applied on the failure branch.
                            If _TrackInfoCollection.Item(index).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(index).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(index).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(index).TrackSetting.TrackInfo)
                            End If

                        Else
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            Call GetOpenApiError()
                            If _TrackInfoCollection.Item(index).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(index).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(index).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(index).TrackSetting.TrackInfo)
                            End If
                            ' The first rejected track stops the loop with False, and remaining
                            ' tracks are not cleared.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                log("ClearTrackCounter", False, "Exception")
                Return False
            Finally

            End Try
        End Function

#End Region

#Region "protected Methods"

        ''' <summary>
        ''' Each settings area is written only when its Before and After data differ, in the fixed
        ''' order below. Most failures set LastError and return False at once, so later areas are
        ''' not written. DeviceGeneralSetting and CommonPaperHandling failures only set LastError
        ''' and continue, so the method can return True with LastError set.
        ''' </summary>
        Protected Function WriteAdminData() As Boolean

            ' A failure here records GET_OPTION but does not stop the later writes.
            If isModifiedDeviceGeneralSetting() Then
                If Not WriteDeviceGeneralSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            'SetAdminPermanentSettingData
            If isModifiedAdminPermanentSetting() Then
                ' From this point on, a failed write sets LastError and ends the sequence with
                ' False.
                If Not WriteAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If isModifiedScanSetting() Then
                If Not WriteScanSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedPowerSetting() Then
                If Not WritePowerSetting() Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If
            If isModifiedFaxSetting() Then
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            ' As with the general setting, a failure here only records GET_COMMONPAPERHANDLING and
            ' the sequence continues.
            If isModifiedCommonPaperHandlingSetting() Then
                If Not WriteCommonPaperHandlingSetting() Then
                    LastError = ESDKLIBERROR.GET_COMMONPAPERHANDLING
                End If
            End If
            If isModifiedWeeklyTimerSetting() Then
                If Not WriteWeeklyTimerSetting() Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If
            If isModifiedWorkingDaySetting() Then
                If Not WriteWorkingDaySetting() Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If

            If isModifiedReferLicenceSetting() Then
                If Not WriteDevicePermanentSetting_ReferLicence() Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If
            If isModifiedNetworkSetting() Then
                If Not WriteNetworkSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            ' Network, panel, app list, app group, affiliation and top-menu failures all report
            ' GET_NETWORKSETTING, so LastError alone does not name the failing area.
            If isModifiedPanelSetting() Then
                If Not WritePanelSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            ' A changed app list runs three steps in order: write the list, delete the app icons,
            ' then write the app icons. A failure at any step skips the steps after it.
            If isModifiedOpenapiAppList() Then
                If Not WriteOpenapiAppList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
                If Not DeleteOpenapiAppIcon_App() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
                If Not WriteOpenapiAppIcon_App() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            If isModifiedOpenapiAppGroupList() Then

                If Not WriteOpenapiAppGroupList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                ' Group icons are written or deleted one group at a time according to
                ' IsIconRegistration. The list is read from m_targetDevice.DeviceData, not from
                ' m_AfterDeviceData.
                For Each appgroup As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If appgroup.IsIconRegistration Then
                        If Not WriteOpenapiAppIcon_Group(appgroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    Else
                        If Not DeleteOpenapiAppIcon_Group(appgroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If
            If isModifiedGroupAffiliationAppList() Then
                If Not WriteGroupAffiliationAppList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If


            ' The top menu is replaced by deleting it first and then writing it. The write is not
            ' attempted if the delete fails.
            If isModifiedPanelTopMenuList() Then
                If DeletePanelTopMenuList() Then
                    If Not WritePanelTopMenuList() Then
                        LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                Else
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If isModifiedBoxPermanentSetting() Then
                If Not WriteBoxPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            If isModifiedAndroidPanel() Then
                If Not WriteAndroidPanelPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            ' True here can still come with LastError set by one of the two non-stopping failures
            ' above.
            Return True
        End Function

        ''' <summary>
        ''' Every isModified function compares the Before and After objects through the Equals of
        ''' their data type, so change detection depends on how each type defines Equals. Both
        ''' objects must exist, because Equals is called on the Before value.
        ''' </summary>
        Protected Function isModifiedAdminPermanentSetting() As Boolean
            Dim Admin_BeforeDevice As CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim Admin_AfterDevice As CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

            Return Not Admin_BeforeDevice.Equals(Admin_AfterDevice)
        End Function

        ''' <summary>
        ''' The general info comes from DeviceDetailInfo rather than PermanentSetting, unlike most
        ''' of the other areas.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim DeviceGeneralInfo_BeforeDevice As CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim DeviceGeneralInfo_AfterDevice As CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            Return Not DeviceGeneralInfo_BeforeDevice.Equals(DeviceGeneralInfo_AfterDevice)
        End Function

        Protected Function isModifiedFaxSetting() As Boolean
            Dim Fax_BeforeDevice As CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim Fax_AfterDevice As CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax

            Return Not Fax_BeforeDevice.Equals(Fax_AfterDevice)
        End Function
        Protected Function isModifiedPowerSetting() As Boolean
            Dim Power_BeforeDevice As CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim Power_AfterDevice As CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

            Return Not Power_BeforeDevice.Equals(Power_AfterDevice)
        End Function
        Protected Function isModifiedScanSetting() As Boolean
            Dim Scan_BeforeDevice As CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim Scan_AfterDevice As CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Return Not Scan_BeforeDevice.Equals(Scan_AfterDevice)
        End Function
        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim WeeklyTimer_BeforeDevice As CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim WeeklyTimer_AfterDevice As CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Return Not WeeklyTimer_BeforeDevice.Equals(WeeklyTimer_AfterDevice)
        End Function

        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim workingDay_Before As CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim workingDay_After As CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Return Not workingDay_Before.Equals(workingDay_After)
        End Function

        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim referLicenseBefore As CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim referLicenseAfter As CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting

            Return Not referLicenseBefore.Equals(referLicenseAfter)
        End Function
        ''' <summary>
        ''' The network setting is read directly from DeviceAdminSetting rather than from
        ''' PermanentSetting.
        ''' </summary>
        Protected Function isModifiedNetworkSetting() As Boolean
            Dim NetworkSetting_BeforeDevice As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim NetworkSetting_AfterDevice As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Return Not NetworkSetting_BeforeDevice.Equals(NetworkSetting_AfterDevice)
        End Function

        ''' <summary>
        ''' The panel counts as changed if its ApplicationKey differs. The soft-key list is compared
        ''' only when the application keys are equal.
        ''' </summary>
        Protected Function isModifiedPanelSetting() As Boolean
            Dim ApplicationKey_BeforeDevice As CApplicationKey = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim ApplicationKey_AfterDevice As CApplicationKey = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            If Not ApplicationKey_BeforeDevice.Equals(ApplicationKey_AfterDevice) Then
                Return True
            End If
            Dim SoftKey_BeforeDevice As CSoftKeyCollection = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
            Dim SoftKey_AfterDevice As CSoftKeyCollection = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList

            Return Not SoftKey_BeforeDevice.Equals(SoftKey_AfterDevice)
        End Function

#End Region

    End Class
End Namespace
