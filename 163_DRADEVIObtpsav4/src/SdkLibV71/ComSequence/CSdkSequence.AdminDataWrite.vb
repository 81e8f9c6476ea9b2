' Pushes administrator-side changes to a device: per-user authentication data uploads, per-user
' and per-track counter clears, and a write pass over admin setting sections. Each request in the
' three loops is an XML string carrying the operator AuthKey and LockKey; it is logged, sent
' through m_Req.Request, stored in m_Response and tested with CMessageUtility.IsAck, and on a
' rejection m_Fault is filled and GetOpenApiError is called. WriteAdminData chooses what to send
' by comparing a before snapshot (m_BeforeDeviceData) with an after snapshot (m_AfterDeviceData)
' one section at a time through the isModified functions, so both snapshots must be loaded before
' it runs. The loops raise NowExcutingStatus with an "i/total" suffix to report progress.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV71.ComSequence

    ''' <summary>
    ''' シーケンス基幹クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence
#Region "Members"


#End Region

#Region "Event"
#End Region

#Region "Methods"
        ''' <summary>
        ''' ユーザ認証情報コメント登録
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <param name="isRestore"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, Optional ByVal isRestore As Boolean = False) As Boolean
            ' Uploads each user's stored auth data with one request per user, sending the data in
            ' a temporary attachment file. If either support check fails, the method returns True
            ' without sending anything, so True does not by itself mean data was written.
            If isSupportUser() = False Then
                Return True
            End If

            If isSupportAuthDevice() = False Then
                Return True
            End If

            ' This first value is replaced for each user inside the loop before it is read.
            Dim authMethod As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' maxLength is not reset per user, so it keeps the previous user's value until a
            ' branch below assigns it; it becomes both the padding target and the AuthDataSize
            ' sent in the request.
            Dim maxLength As Integer
            Dim Req As String
            Dim res As String
            ' count and timeout are the same variables passed to every Request call in the loop.
            Dim count As Integer = 0
            Dim timeout As Integer = 1000
            Dim userInfo As Device.UserAuth.CUserInfo
            Dim authMode As String
            Dim attachFile As String
            Dim hasAttachFile As Boolean = False
            Dim cardType As String = ""
            Dim successUserCount As Integer = 0

            Dim strExe As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            Dim strSlash As String = "/" & _UserInfoCollection.Count

            ' Default biometric device type; only the Biometric branch changes it and it is not
            ' reset per user, so card requests also carry the last value seen, or this default, in
            ' BiometricAuthDeviceType.
            Dim bioAuthType As String = "Au102"

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    userInfo = _UserInfoCollection.Item(i)
                    authMode = ""
                    ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                    authMethod = ConvertAuthDataType(GetAuthDataType(), userInfo.UserAuthData.AuthDataType)
                    ' Maps the resolved type to the request's DeviceAuthMethod and CardType and
                    ' sets the size: 16 (&H10) for the fixed-size card types, 272 (&H110) for
                    ' FcfGeneral, FcfCampus and Ssfc, and half the AuthData length for Multiple
                    ' and ExtraCardType. Any type not listed leaves authMode empty, which makes
                    ' the user skipped below.
                    Select Case authMethod
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            authMode = "BiometricAuth"
                            cardType = ""
                            ' Biometric takes its device type from GetBioAuthType, which is handed
                            ' maxLength; cardType is emptied so the CardType element can be
                            ' stripped from the request later.
                            bioAuthType = GetBioAuthType(maxLength)
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            authMode = "CardAuth"
                            cardType = "Felica"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            authMode = "CardAuth"
                            cardType = "Mifare"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            authMode = "CardAuth"
                            cardType = "Hid"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            authMode = "CardAuth"
                            cardType = "FcfGeneral"
                            maxLength = &H110
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            authMode = "CardAuth"
                            cardType = "FcfCampus"
                            maxLength = &H110
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            authMode = "CardAuth"
                            cardType = "Ssfc"
                            maxLength = &H110
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            authMode = "CardAuth"
                            cardType = "LegicPid"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            authMode = "CardAuth"
                            cardType = "MifarePid"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            authMode = "CardAuth"
                            cardType = "HidIClass"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authMode = "CardAuth"
                            cardType = "FelicaPrivate"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            ' 2023.07.20 HCNS-555 ミドル基板機種の車載センサー認証のデータ書込失敗修正
                            authMode = "CardAuth"
                            cardType = "Multiple"

                            If Not userInfo.UserAuthData.AuthData Is Nothing Then
                                ' Size is half the string length, e.g. AuthData "0A1B2C3D" (8
                                ' characters) gives 4; an odd length rounds down, so "ABC" gives
                                ' 1. If AuthData is Nothing the user is skipped below, so the
                                ' stale maxLength is never sent for it.
                                maxLength = userInfo.UserAuthData.AuthData.Length \ 2
                            End If
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                            authMode = "CardAuth"
                            cardType = "Android"
                            maxLength = &H10
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            ' 2023.10.04 HCNS-954 拡張認証の設定データリストア後にテンキーが表示されない件対応
                            authMode = "CardAuth"
                            ' The card type comes from the target device's card auth setting, so
                            ' every ExtraCardType user in one call sends the same CardType.
                            cardType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType

                            If Not userInfo.UserAuthData.AuthData Is Nothing Then
                                maxLength = userInfo.UserAuthData.AuthData.Length \ 2
                            End If
                    End Select

                    '標準認証の場合は初期化時などはデータが無いので
                    If authMode.Equals("") OrElse userInfo.UserAuthData.AuthData Is Nothing OrElse
                        (userInfo.UserAuthData.AuthData.Length <= 0 AndAlso (userInfo.UserAuthData.AuthData2 Is Nothing OrElse userInfo.UserAuthData.AuthData2.Length <= 0)) Then
                        Continue For
                    End If
                    ' Progress uses the position in the whole collection, e.g. the third of ten
                    ' users shows the message followed by "3/10"; skipped users still count toward
                    ' the total.
                    RaiseEvent NowExcutingStatus(strExe & (i + 1) & strSlash)

                    ' The number from m_rnd keeps the temporary file name distinct when the same
                    ' AuthNo is written more than once; the file sits in m_DataFolder until it is
                    ' deleted after the request.
                    attachFile = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                    ' The area picks which string goes into the attachment: FirstArea uses
                    ' AuthData, SecondArea uses AuthData2; any other value builds no file here.
                    If userInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                        ' Pads with "F" to maxLength*2 characters, e.g. Felica size 16 turns
                        ' "0123" into "0123" followed by 28 "F" characters (32 in all); a longer
                        ' string is not cut. The padded value is stored back into the caller's
                        ' user object.
                        userInfo.UserAuthData.AuthData = userInfo.UserAuthData.AuthData.PadRight(maxLength * 2, "F"c)
                        ' The _117 file format is chosen from the user's own CardType field, not
                        ' from the local cardType set above.
                        If userInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(attachFile, userInfo.UserAuthData.AuthData, maxLength)
                        Else
                            CMessageUtility.MakeAttachDataFile(attachFile, userInfo.UserAuthData.AuthData, maxLength)
                        End If
                    ElseIf userInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                        ' If AuthData2 is Nothing at this point, PadRight throws and the outer
                        ' Catch ends the method with False.
                        userInfo.UserAuthData.AuthData2 = userInfo.UserAuthData.AuthData2.PadRight(maxLength * 2, "F"c)
                        If userInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(attachFile, userInfo.UserAuthData.AuthData2, maxLength)
                        Else
                            CMessageUtility.MakeAttachDataFile(attachFile, userInfo.UserAuthData.AuthData2, maxLength)
                        End If
                    End If

                    'Extra 認証の場合、カードタイプを変更する
                    If cardType = "Multiple" Then
                        ' 2023.07.20 HCNS-555 ミドル基板機種の車載センサー認証のデータ書込失敗修正
                        cardType = "ExtraCardType_143"
                    End If

                    ' For Multiple the CardType sent is ExtraCardType_143, set just above after
                    ' the attachment was built. AuthDataSize carries maxLength rather than the
                    ' padded string length, and BiometricAuthDeviceType is present in every
                    ' request.
                    Req = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>",
                                               m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, authMode, cardType, bioAuthType, userInfo.UserAuthData.AuthDataArea, maxLength)

                    ' A biometric user has an empty cardType, so the formatted request holds
                    ' exactly an empty CardType element, which this removes.
                    If Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric = authMethod Then
                        Req = Req.Replace("<CardType></CardType>", "")
                    End If

                    ' Every request in this loop is sent as one with an attachment.
                    hasAttachFile = True
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", Req)
                    res = m_Req.Request("AppReqSetUserAuthData", count, timeout, Req, attachFile, hasAttachFile)
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", res)
                    ' m_Response keeps only the latest reply, so after the loop it holds the last
                    ' user's response.
                    m_Response = res

                    myLogger.log(attachFile, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")

                    ' The temporary file is removed whether or not the device acknowledged, and a
                    ' failed delete is swallowed so it cannot change the result.
                    Try
                        If System.IO.File.Exists(attachFile) Then
                            System.IO.File.Delete(attachFile)
                        End If
                    Catch ex As Exception
                    End Try

                    ' An acknowledged write is counted in successUserCount and logged under the
                    ' user's name.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        successUserCount += 1
                        log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    Else
                        ' Fault parsing is guarded so that an unparsable reply still reaches the
                        ' log and the restore decision below.
                        Try
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        If m_Fault IsNot Nothing Then
                            Dim errDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        ' Outside restore, the first rejected user stops the loop with False, and
                        ' users written before it stay written. During restore a rejection is
                        ' logged, counted like a success and the loop goes on, so the method still
                        ' returns True.
                        If isRestore = False Then
                            Return False
                        Else
                            successUserCount += 1
                        End If
                    End If
                Next

                ' Reached once every user has been handled, including when every user was skipped.
                Return True

            Catch ex As Exception
                ' Any exception ends the whole loop with False and removes the current temporary
                ' file if it exists. If the failure came before any file name was built,
                ' attachFile is Nothing and File.Exists returns False, so nothing is deleted.
                log("SetUserAuthData", False, "Exception")
                Try
                    If System.IO.File.Exists(attachFile) Then
                        System.IO.File.Delete(attachFile)
                    End If
                Catch
                End Try
                Return False

            Finally
                ' Runs on every exit path, including the early Return False inside the loop.
                userInfo = Nothing
            End Try

        End Function

        ''' <summary>
        ''' ユーザーカウンター初期化
        ''' </summary>
        ''' <param name="_UserInfoCollection">初期化するユーザー情報</param>
        ''' <returns>True:正常終了, False:エラー</returns>
        ''' <remarks></remarks>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
            ' Clears the usage counter of each flagged user with one request per user, stopping at
            ' the first rejection; a Nothing or empty collection is a successful no-op.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim res As String
            Dim Req As String
            Dim count As Integer = 0
            Dim timeout As Integer = 1000
            Dim userInfo As Device.UserAuth.CUserInfo

            Dim successUserCount As Integer = 0


            Dim strExe As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            Dim strSlash As String = "/" & _UserInfoCollection.Count

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    ' Only users with IsExecuteCounterClear get a request; the others are passed
                    ' over without a progress event.
                    If _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                        userInfo = _UserInfoCollection.Item(i)
                        ' Progress uses the index in the whole collection, so with five users
                        ' where only the second and fifth are flagged, the status shows "2/5" and
                        ' then "5/5".
                        RaiseEvent NowExcutingStatus(strExe & (i + 1) & strSlash)

                        ' UserType User with AllItem false limits the clear to the one AuthNo
                        ' given.
                        Req = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>",
                                            m_AuthKey,
                                            m_LockKey,
                                            userInfo.AuthUserSetting.AuthNo)
                        myLogger.XmlLog("ClearUserCounter_In", Req)
                        res = m_Req.Request("AppReqClearAuthCounter", count, timeout, Req)
                        myLogger.XmlLog("ClearUserCounter_Out", res)
                        m_Response = res

                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            successUserCount += 1
                            log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            ' Unlike WriteUserAuthData, fault parsing is not wrapped here; an
                            ' exception from it falls to the outer Catch, which logs "Exception"
                            ' and also returns False.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()

                            log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            ' Counters already cleared for earlier users remain cleared.
                            Return False
                        End If
                    End If
                Next

                Return True

            Catch ex As Exception
                log("ClearUserCounter", False, "Exception")
                Return False
            End Try

        End Function
        ''' <summary>
        ''' トラックカウンター初期化
        ''' </summary>
        ''' <param name="_TrackInfoCollection">初期化するトラック</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Clears counters of flagged tracks with one request per track, stopping at the first
            ' rejection. When tracks are unsupported it returns True without reading the
            ' collection.
            If Not isSupportTrack() Then
                Return True
            End If
            Dim res As String
            Dim Req As String
            Dim count As Integer = 0
            Dim timeout As Integer = 1000

            Dim trackInfo As Device.UserAuth.CTrackInfo

            Dim strExe As String = CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' The collection is read without a Nothing check and this line sits outside the Try,
            ' so a Nothing collection throws to the caller.
            Dim strSlash As String = "/" & _TrackInfoCollection.Count
            Try
                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    If _TrackInfoCollection.Item(i).IsExecuteCounterClear Then
                        RaiseEvent NowExcutingStatus(strExe & (i + 1) & strSlash)
                        trackInfo = _TrackInfoCollection.Item(i)
                        ' TrackType Private with AllItem false clears only the given TrackID.
                        Req = String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>",
                                            m_AuthKey,
                                            m_LockKey,
                                           trackInfo.TrackSetting.TrackID)
                        myLogger.XmlLog("ClearTrackCounter_In", Req)
                        res = m_Req.Request("AppReqClearTrackCounter", count, timeout, Req)
                        myLogger.XmlLog("ClearTrackCounter_Out", res)

                        m_Response = res

                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            ' The log names the track by TrackName, falling back to TrackInfo when
                            ' the name is Nothing or empty; the failure branch makes the same
                            ' choice.
                            If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If
                        Else
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                            If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If
                            ' Tracks cleared before the failing one remain cleared.
                            Return False
                        End If
                    End If
                Next
                Return True

            Catch ex As Exception
                log("ClearTrackCounter", False, "Exception")
                Return False
            End Try

        End Function

        Protected Function WriteAdminData() As Boolean
            ' Writes only the sections whose after snapshot differs from the before snapshot, in
            ' this fixed order. Most failures set LastError and return False at once, leaving
            ' later sections unwritten while earlier writes stay in place.
            If Me.isModifiedDeviceGeneralSetting Then
                If WriteDeviceGeneralSetting() = False Then
                    ' This failure is recorded but does not stop the sequence, so the method can
                    ' still return True with LastError set to GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            If Me.isModifiedAdminPermanentSetting Then
                If WriteAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedScanSetting Then
                If WriteScanSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedPowerSetting Then
                If WritePowerSetting() = False Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            If Me.isModifiedFaxSetting Then
                If WriteFaxSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            ' As with the general setting, a failure here only sets LastError and the remaining
            ' sections are still written.
            If isModifiedCommonPaperHandlingSetting() Then
                If WriteCommonPaperHandlingSetting() = False Then
                    LastError = ESDKLIBERROR.GET_COMMONPAPERHANDLING
                End If
            End If

            If Me.isModifiedWeeklyTimerSetting Then
                If WriteWeeklyTimerSetting() = False Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            If Me.isModifiedWorkingDaySetting Then
                If WriteWorkingDaySetting() = False Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If

            If Me.isModifiedReferLicenceSetting() Then
                ' ReferLicenceSettingを書き込む
                If WriteDevicePermanentSetting_ReferLicence() = False Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            If Me.isModifiedNetworkSetting Then
                If WriteNetworkSetting() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If Me.isModifiedPanelSetting Then
                If WritePanelSetting() = False Then
                    ' Panel, app list, app group, group affiliation and top menu failures all
                    ' report GET_NETWORKSETTING, so the code alone does not tell which of them
                    ' failed.
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The app list is written first, then the app icons are deleted and then written, in
            ' that order; any failed step stops the whole sequence.
            If Me.isModifiedOpenapiAppList Then

                If WriteOpenapiAppList() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                If DeleteOpenapiAppIcon_App() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                If WriteOpenapiAppIcon_App() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If

            If Me.isModifiedOpenapiAppGroupList Then
                If WriteOpenapiAppGroupList() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                ' Icons are handled per group from m_targetDevice.DeviceData rather than the after
                ' snapshot: a group flagged IsIconRegistration has its icon written, every other
                ' group has its icon deleted, each by the group's Index.
                For Each group As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If group.IsIconRegistration Then
                        If WriteOpenapiAppIcon_Group(group.Index) = False Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    Else
                        If DeleteOpenapiAppIcon_Group(group.Index) = False Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If

            If Me.isModifiedGroupAffiliationAppList Then
                If Not WriteGroupAffiliationAppList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If Me.isModifiedPanelTopMenuList Then
                ' The top menu list is deleted before it is written; a failure in either step
                ' stops the sequence.
                If Not DeletePanelTopMenuList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
                If Not WritePanelTopMenuList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If Me.isModifiedBoxPermanentSetting Then
                If WriteBoxPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            If Me.isModifiedAndroidPanel() = True Then
                If WriteAndroidPanelPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            ' True means no stopping failure occurred; LastError may still hold a code from the
            ' general setting or common paper handling writes.
            Return True
        End Function

        Protected Function isModifiedAdminPermanentSetting() As Boolean
            ' Each isModified function compares one section of the before and after snapshots
            ' through that section type's Equals, so what counts as a change depends on that
            ' Equals; a Nothing before-section throws NullReferenceException.
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim af = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedFaxSetting() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedPowerSetting() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedScanSetting() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Return Not (bf.Equals(af))
        End Function
        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Return Not (bf.Equals(af))
        End Function

        ''' <summary>
        ''' ReferLicenceSettingの変更判定
        ''' </summary>
        ''' <returns>変更有り:True / 変更無し:False</returns>
        Protected Function isModifiedReferLicenceSetting() As Boolean
            ' A change here drives WriteDevicePermanentSetting_ReferLicence, whose failure reports
            ' SET_REFERLICENCESETTING.
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedNetworkSetting() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim af = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedPanelSetting() As Boolean
            ' Panel counts as modified when either the ApplicationKey or the soft key list
            ' differs; the soft key list is not compared once the key already differs.
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            If Not bf.Equals(af) Then
                Return True
            End If

            Dim b As CSoftKeyCollection = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
            Dim a As CSoftKeyCollection = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
            If Not b.Equals(a) Then
                Return True
            End If

            Return False
        End Function

        Protected Function isModifiedOpenapiAppList() As Boolean
            ' A change here makes WriteAdminData rewrite the list and redo the app icons.
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedOpenapiAppGroupList() As Boolean
            ' A change here triggers both the group list write and the per-group icon pass.
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedGroupAffiliationAppList() As Boolean
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Return Not (bf.Equals(af))
        End Function

        Protected Function isModifiedPanelTopMenuList() As Boolean
            ' A change here makes the whole top menu list be deleted and written again.
            Dim bf = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Dim af = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Return Not (bf.Equals(af))
        End Function

#End Region

    End Class
End Namespace
