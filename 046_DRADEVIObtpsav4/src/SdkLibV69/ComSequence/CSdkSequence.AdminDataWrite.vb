' Pushes edited device settings and per-user authentication data to a device as XML request
' messages sent through m_Req.Request. WriteUserAuthData walks a user collection and picks a card
' type and byte size for each user's auth type. It writes that user's auth data to a temporary
' attachment file, sends one AppReqSetUserAuthData request, then deletes the file.
' ClearUserCounter and ClearTrackCounter send one clear request per flagged entry. WriteAdminData
' compares m_BeforeDeviceData with m_AfterDeviceData section by section and runs each write step
' only for changed sections, in a fixed order. Every request is logged with its keys masked and
' its reply kept in m_Response; a non-ack reply fills m_Fault and calls GetOpenApiError.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports System.IO
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "ユーザ"
        ''' <summary>
        ''' ユーザ認証設定の書き込み処理のメイン関数
        ''' </summary>
        ''' <param name="_UserInfoCollection">書き込む対象のUserInfoCollection</param>
        ''' <returns>成否</returns>
        Public Function WriteUserAuthData(_UserInfoCollection As CUserInfoCollection, Optional isRestore As Boolean = False) As Boolean
            ' ユーザーがサポートされていない場合は終了
            If Not Me.isSupportUser Then Return True

            ' 認証機能を持っていない場合は終了
            If Not Me.isSupportAuthDevice() Then Return True

            ' AuthDataType is read once for the whole device before the loop; each user's own type
            ' is then combined with it inside the loop.
            Dim UserInfo As CUserInfo
            Dim BioAuthType As String
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim HeaderValue As Integer = 0
            ' The same timeout value is passed to every m_Req.Request call in this method.
            Dim Const_TimeOut As Integer = 1000

            ' DataSize is never reset between users, so it starts at 0 and keeps the last value
            ' set. The Biometric branch, and the Multiple or ExtraCardType branches when AuthData
            ' is Nothing, leave it unchanged, and GetBioAuthType receives whatever value it holds.
            Dim DataSize As Integer
            Dim MaxExecuteCount As Integer = 100


            Dim FilePath As String
            Dim Request As String
            Dim Response As String
            Dim isSuccess As Boolean = False
            Dim CardType As String = ""

            Dim successCount As Integer = 0

            Dim authNoString As String

            Dim taskString As String
            Dim tmpTaskString As String


            taskString = DRADEVIO.bt.psa.v4.SdkLibV69.Logger.CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' authNoString is "/" plus the total count, so with 10 users the third status reads
            ' the message followed by "3/10".
            authNoString = ("/" & _UserInfoCollection.Count)

            'BioAuthTypeの種類に対応するビット数はこの中で設定するようにしているので
            'セット漏れがないように　
            '（そのためBioAuthTypeがセットされないキーの場合深刻なミスが起こってしまう可能性あり）

            'BioAuthTypeのデフォルトは[DeviceNative]
            BioAuthType = "Au102"
            ' Any exception inside the loop ends the whole batch: it is logged as "Exception" and
            ' False is returned, and users after it are not sent.
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    UserInfo = _UserInfoCollection(i)
                    tmpTaskString = ""

                    ' The device's type is passed in together with this user's
                    ' own AuthDataType.
                    Dim userAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = ConvertAuthDataType(AuthDataType, UserInfo.UserAuthData.AuthDataType)

                    ' tmpTaskString becomes the DeviceAuthMethod element ("BiometricAuth" or
                    ' "CardAuth"), and DataSize is the attachment size in bytes. A type that
                    ' matches no case leaves tmpTaskString empty, and the skip test below then
                    ' decides what happens to that user.
                    Select Case userAuthDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            tmpTaskString = "BiometricAuth"
                            CardType = ""
                            BioAuthType = GetBioAuthType(DataSize)
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            tmpTaskString = "CardAuth"
                            CardType = "Felica"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            tmpTaskString = "CardAuth"
                            CardType = "Mifare"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            tmpTaskString = "CardAuth"
                            CardType = "Hid"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            tmpTaskString = "CardAuth"
                            CardType = "FcfGeneral"
                            ' 17 * 16 gives 272 bytes, so the hex string is padded to 544
                            ' characters below.
                            DataSize = 17 * 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            tmpTaskString = "CardAuth"
                            CardType = "FcfCampus"
                            DataSize = 17 * 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            tmpTaskString = "CardAuth"
                            CardType = "Ssfc"
                            DataSize = 17 * 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            tmpTaskString = "CardAuth"
                            CardType = "LegicPid"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            tmpTaskString = "CardAuth"
                            CardType = "MifarePid"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            tmpTaskString = "CardAuth"
                            CardType = "HidIClass"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            tmpTaskString = "CardAuth"
                            CardType = "FelicaPrivate"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            tmpTaskString = "CardAuth"
                            CardType = "Multiple"
                            If UserInfo.UserAuthData.AuthData IsNot Nothing Then
                                ' AuthData is a hex string with two characters per byte, so a
                                ' 32-character value gives DataSize 16. Integer division drops an
                                ' odd trailing character.
                                DataSize = UserInfo.UserAuthData.AuthData.Length \ 2
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            tmpTaskString = "CardAuth"
                            CardType = "Android"
                            DataSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            tmpTaskString = "CardAuth"
                            ' For ExtraCardType the card type sent comes from the device's card
                            ' auth setting in DeviceDataB02, not from the user's own data.
                            CardType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            If UserInfo.UserAuthData.AuthData IsNot Nothing Then
                                DataSize = UserInfo.UserAuthData.AuthData.Length \ 2
                            End If
                    End Select

                    ' A user is skipped, with no status event and no request, when no method was
                    ' chosen or AuthData is Nothing. The exceptions are when AuthData is non-empty
                    ' and AuthData2 is present, or when AuthData2 is non-empty. For example,
                    ' AuthData Nothing with AuthData2 "1234" is still sent.
                    If tmpTaskString.Equals("") OrElse UserInfo.UserAuthData.AuthData Is Nothing Then
                        If UserInfo.UserAuthData.AuthData IsNot Nothing AndAlso UserInfo.UserAuthData.AuthData.Length > 0 AndAlso UserInfo.UserAuthData.AuthData2 IsNot Nothing Then
                            'Do Nothing
                        ElseIf UserInfo.UserAuthData.AuthData2 IsNot Nothing AndAlso UserInfo.UserAuthData.AuthData2.Length > 0 Then
                            'Do Nothing
                        Else
                            Continue For
                        End If
                    End If

                    ' The status uses the position in the whole collection, so skipped users leave
                    ' gaps; for example, 1/5 may be followed by 3/5.
                    RaiseEvent NowExcutingStatus(String.Concat(taskString, i + 1, authNoString))


                    ' The temp file sits under m_DataFolder. Its name adds a random number from
                    ' m_rnd after the AuthNo, so repeated writes for the same AuthNo get different
                    ' names.
                    FilePath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", UserInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                    ' AuthDataArea selects which value, AuthData or AuthData2, is padded and
                    ' written to the file. Any other area value writes no file.
                    If UserInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                        ' The value is padded with "F" to DataSize * 2 characters: a 16-byte
                        ' Felica value "0123456789ABCDEF" becomes 32 characters ending in sixteen
                        ' F's. The padded string is stored back into the caller's UserInfo.
                        UserInfo.UserAuthData.AuthData = UserInfo.UserAuthData.AuthData.PadRight(DataSize * 2, CChar("F"))

                        ' The user's own CardType, not the CardType chosen above, decides whether
                        ' the ExtraCardType_117 file builder is used.
                        If UserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(FilePath, UserInfo.UserAuthData.AuthData, DataSize)
                        Else
                            CMessageUtility.MakeAttachDataFile(FilePath, UserInfo.UserAuthData.AuthData, DataSize)
                        End If
                    ElseIf UserInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                        UserInfo.UserAuthData.AuthData2 = UserInfo.UserAuthData.AuthData2.PadRight(DataSize * 2, CChar("F"))

                        If UserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(FilePath, UserInfo.UserAuthData.AuthData2, DataSize)
                        Else
                            CMessageUtility.MakeAttachDataFile(FilePath, UserInfo.UserAuthData.AuthData2, DataSize)
                        End If
                    End If

                    ' Multiple is sent to the device as ExtraCardType_143. The name changes only
                    ' after the file is built, and the next matched user resets CardType in the
                    ' Select.
                    If CardType = "Multiple" Then
                        CardType = "ExtraCardType_143"
                    End If

                    ' BioAuthType starts as "Au102" and keeps the last value GetBioAuthType
                    ' returned, so card users after a biometric user carry that value too.
                    Request = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>", m_AuthKey, m_LockKey, UserInfo.AuthUserSetting.AuthNo, tmpTaskString, CardType, BioAuthType, UserInfo.UserAuthData.AuthDataArea, DataSize)
                    ' Biometric requests drop the empty CardType element entirely instead of
                    ' sending it blank.
                    If userAuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        Request = Request.Replace("<CardType></CardType>", "")
                    End If

                    isSuccess = True

                    ' The regex replaces the contents of AuthKey and LockKey before logging, so
                    ' "<AuthKey>abc</AuthKey>" becomes "<AuthKey>***</AuthKey>". The backreference
                    ' \1 makes each open tag match its own close tag.
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", Regex.Replace(Request, "<(AuthKey|LockKey)>[^<]*</\1>", "<$1>***</$1>"))
                    Try
                        Response = m_Req.Request("AppReqSetUserAuthData", HeaderValue, Const_TimeOut, Request, FilePath, isSuccess)
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", Response)
                        m_Response = Response

                        myLogger.log(FilePath, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                    Finally
                        ' The temp file is deleted even when Request throws. Delete errors are
                        ' swallowed so they cannot replace the request's own exception, which
                        ' still reaches the outer Catch.
                        Try
                            If File.Exists(FilePath) Then
                                File.Delete(FilePath)
                            End If
                        Catch ex As Exception

                        End Try
                    End Try

                    If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        successCount += 1
                        log("SetUserAuthData", True, {_UserInfoCollection(i).AuthUserSetting.UserName})
                    Else
                        Dim errorString = ""

                        ' Errors while reading the fault are swallowed so the failure log and the
                        ' restore handling below still run. If GetFault throws, m_Fault keeps
                        ' whatever it held before.
                        Try
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        If Not (m_Fault Is Nothing) Then
                            errorString = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("SetUserAuthData", False, {_UserInfoCollection(i).AuthUserSetting.UserName})

                        ' Outside restore mode the first rejected user returns False, and earlier
                        ' users stay written. In restore mode the failure is logged and counted,
                        ' and the loop goes on.
                        If Not (isRestore) Then
                            Return False
                        End If
                        successCount += 1
                    End If
                Next

                ' True means every user that was sent got an ack, or that restore mode carried
                ' past rejections; skipped users do not affect the result.
                Return True
            Catch ex As Exception
                log("SetUserAuthData", False, {"Exception"})
                Return False
            Finally
                UserInfo = Nothing
            End Try
        End Function

        Public Function ClearUserCounter(_UserInfoCollection As CUserInfoCollection) As Boolean
            ' A Nothing or empty collection returns True without contacting the device.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

            Dim UserInfo As CUserInfo
            Dim taskString As String
            Dim HeaderValue As Integer = 0
            Dim Const_TimeOut As Integer = 1000
            Dim isSuccess As Boolean = False
            Dim isFirstAlert As Boolean = True
            Dim successCount As Integer = 0
            Dim AuthNoString As String
            taskString = DRADEVIO.bt.psa.v4.SdkLibV69.Logger.CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            AuthNoString = ("/" & _UserInfoCollection.Count)
            Try
                Dim Request As String
                Dim Response As String

                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    ' Only entries flagged IsExecuteCounterClear send a request. The status number
                    ' is still the collection position, as in WriteUserAuthData.
                    If _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                        UserInfo = _UserInfoCollection(i)
                        RaiseEvent NowExcutingStatus(String.Concat(taskString, i + 1, AuthNoString))
                        ' AllItem false with one AuthNo limits each clear to a single user's
                        ' counter.
                        Request = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>", m_AuthKey, m_LockKey, UserInfo.AuthUserSetting.AuthNo)
                        myLogger.XmlLog("ClearUserCounter_In", Regex.Replace(Request, "<(AuthKey|LockKey)>[^<]*</\1>", "<$1>***</$1>"))
                        Response = m_Req.Request("AppReqClearAuthCounter", HeaderValue, Const_TimeOut, Request)
                        myLogger.XmlLog("ClearUserCounter_Out", Response)
                        m_Response = Response

                        If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                            successCount += 1
                            log("ClearUserCounter", True, {_UserInfoCollection(i).AuthUserSetting.UserName})
                        Else
                            ' GetFault is not guarded here, so a parse error falls to the outer
                            ' Catch and returns False with an "Exception" log.
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()

                            log("ClearUserCounter", False, {_UserInfoCollection(i).AuthUserSetting.UserName})

                            ' The first rejected clear stops the loop, and entries after it are
                            ' not cleared.
                            Return False
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                log("ClearUserCounter", False, {"Exception"})
                Return False
            Finally
            End Try
        End Function

        Public Function ClearTrackCounter(_TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' トラック認証をサポートしていない場合は終了
            If Not Me.isSupportTrack Then Return True

            Dim TrackInfo As CTrackInfo
            Dim taskString As String
            Dim HeaderValue As Integer = 0
            Dim Const_TimeOut As Integer = 1000
            Dim isSuccess As Boolean = False
            Dim isFirstAlert As Boolean = True
            Dim AuthNoString As String
            taskString = DRADEVIO.bt.psa.v4.SdkLibV69.Logger.CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' authNoString gives the "/total" suffix of the progress text, counted over all
            ' tracks, flagged or not.
            AuthNoString = ("/" & _TrackInfoCollection.Count)
            Try
                Dim Request As String
                Dim Response As String

                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    If _TrackInfoCollection.Item(i).IsExecuteCounterClear Then
                        RaiseEvent NowExcutingStatus(String.Concat(taskString, i + 1, AuthNoString))
                        TrackInfo = _TrackInfoCollection(i)
                        ' Each request clears the counter of one private track, chosen by TrackID.
                        Request = String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>", m_AuthKey, m_LockKey, TrackInfo.TrackSetting.TrackID)
                        myLogger.XmlLog("ClearTrackCounter_In", Regex.Replace(Request, "<(AuthKey|LockKey)>[^<]*</\1>", "<$1>***</$1>"))
                        Response = m_Req.Request("AppReqClearTrackCounter", HeaderValue, Const_TimeOut, Request)
                        myLogger.XmlLog("ClearTrackCounter_Out", Response)
                        m_Response = Response

                        If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                            ' The log label is TrackName when it is set and non-empty, otherwise
                            ' TrackInfo; the same choice is made on failure.
                            If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", True, {_TrackInfoCollection.Item(i).TrackSetting.TrackName})
                            Else
                                log("ClearTrackCounter", True, {_TrackInfoCollection.Item(i).TrackSetting.TrackInfo})
                            End If
                        Else
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()

                            If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", False, {_TrackInfoCollection.Item(i).TrackSetting.TrackName})
                            Else
                                log("ClearTrackCounter", False, {_TrackInfoCollection.Item(i).TrackSetting.TrackInfo})
                            End If

                            ' As with users, the first rejected track ends the batch with False.
                            Return False
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                log("ClearTrackCounter", False, {"Exception"})
                Return False
            Finally
            End Try
        End Function

#End Region



#Region "admin_setting 書き込み処理の一括実行"
        ''' <summary>
        ''' ADMIN_SETTINGを書き込みする関数
        ''' </summary>
        Protected Function WriteAdminData() As Boolean
            ' Deviceに設定の反映があれば書き込み処理実行

            If isModifiedDeviceGeneralSetting() Then '機器一般情報
                ' A failed general-setting write only records LastError and goes on.
                ' WriteAdminData can therefore still return True with LastError set; common paper
                ' handling behaves the same way.
                If Not WriteDeviceGeneralSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            If isModifiedAdminPermanentSetting() Then '抽象アイテムCAdminの処理
                ' From here on a failed step returns False at once, so sections earlier in this
                ' order are already written and later ones are not attempted.
                If Not WriteAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If isModifiedScanSetting() Then 'スキャンの処理
                If Not WriteScanSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If isModifiedPowerSetting() Then 'パワーセーブの処理
                If Not WritePowerSetting() Then
                    ' Power failures record GET_POWER, while several other steps share GET_OPTION
                    ' or GET_NETWORKSETTING, so LastError does not always identify a single step.
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            If isModifiedFaxSetting() Then 'FAXの処理
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If isModifiedCommonPaperHandlingSetting() Then '用紙取り扱い
                If Not WriteCommonPaperHandlingSetting() Then
                    ' No Return here: a paper-handling failure leaves LastError set and processing
                    ' continues with the weekly timer.
                    LastError = ESDKLIBERROR.GET_COMMONPAPERHANDLING
                End If
            End If

            If isModifiedWeeklyTimerSetting() Then 'WeeklyTimer
                If Not WriteWeeklyTimerSetting() Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            If isModifiedWorkingDaySetting() Then 'WorkingDay
                If Not WriteWorkingDaySetting() Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If

            If isModifiedReferLicenceSetting() Then ' 参照ライセンス設定
                If Not WriteDevicePermanentSetting_ReferLicence() Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            If isModifiedNetworkSetting() Then 'Network設定関連の処理
                If Not WriteNetworkSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If isModifiedPanelSetting() Then 'パネルボタン設定変更
                If Not WritePanelSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            'SettingにおけるAppListに変更があればAppListの一覧、アイコンを再度書き込みし直す
            If Me.isModifiedOpenapiAppList Then
                ' A changed app list is rewritten first, then the app icons are deleted and
                ' written again. A failure stops the remaining steps, which can leave the new list
                ' with its icons removed.
                If Not Me.WriteOpenapiAppList Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
                If Not Me.DeleteOpenapiAppIcon_App Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
                If Not Me.WriteOpenapiAppIcon_App Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            'SettingにおけるAppGroupListに変更があればAppGroupListの一覧、アイコンを再度書き込みし直す
            If Me.isModifiedOpenapiAppGroupList Then
                If Not Me.WriteOpenapiAppGroupList Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
                ' Groups are read from m_targetDevice.DeviceData. Each group's icon is written
                ' when IsIconRegistration is set and deleted otherwise, stopping at the first
                ' failure.
                For Each _OpenapiAppGroup As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If _OpenapiAppGroup.IsIconRegistration Then
                        If Not Me.WriteOpenapiAppIcon_Group(_OpenapiAppGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    Else
                        If Not Me.DeleteOpenapiAppIcon_Group(_OpenapiAppGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If

            'SettingにおけるGroupAffiliationAppListに変更があればGroupAffiliationAppListの編集を行う
            If Me.isModifiedGroupAffiliationAppList Then
                If Not Me.WriteGroupAffiliationAppList Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If

            'SettingにおけるPanelTopMenuListに変更があればPanelTopMenuListの入れ替えを行う
            If Me.isModifiedPanelTopMenuList Then
                ' The top menu is replaced by deleting it first. If the delete fails, the write is
                ' not attempted.
                If DeletePanelTopMenuList() Then
                    If Not Me.WritePanelTopMenuList Then
                        LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                Else
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            'Settingの箱に変更があった際の処理
            If Me.isModifiedBoxPermanentSetting Then
                ' Box settings are written only after every panel-related step has succeeded.
                If Not WriteBoxPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            'AndroidPanelSettingsに変更があった際の処理
            If Me.isModifiedAndroidPanel Then
                If Not WriteAndroidPanelPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            ' Reaching here means every changed section that stops on failure was written.
            Return True
        End Function

        '抽象アイテムリストが変更されたとみなす条件の追加
        'CAdminに関する抽象アイテムを追加する場合は、
        'このメソッドを追加していく

        Protected Function isModifiedAdminPermanentSetting() As Boolean
            ' Each isModified check reads the same section from the before and after snapshots and
            ' reports a change when Equals returns False, so the result depends on each type's
            ' Equals.
            Dim _adminBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim _adminAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

            Return Not _adminBefore.Equals(_adminAfter)
        End Function
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim _generalBefore = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim _generalAfter = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            ' Device general info lives under DeviceDetailInfo rather than PermanentSetting.
            Return Not _generalBefore.Equals(_generalAfter)
        End Function
        Protected Function isModifiedFaxSetting() As Boolean
            Dim _faxBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim _faxAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax

            Return Not _faxBefore.Equals(_faxAfter)
        End Function

        Protected Function isModifiedPowerSetting() As Boolean
            Dim _powerBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim _powerAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

            Return Not _powerBefore.Equals(_powerAfter)
        End Function

        Protected Function isModifiedScanSetting() As Boolean
            Dim _scanBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim _scanAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Return Not _scanBefore.Equals(_scanAfter)
        End Function

        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim _weeklyTimerBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim _weeklyTimerAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Return Not _weeklyTimerBefore.Equals(_weeklyTimerAfter)
        End Function

        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim _workingDaySettingBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim _workingDaySettingAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Return Not _workingDaySettingBefore.Equals(_workingDaySettingAfter)
        End Function

        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim _referLicenceSettingBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim _referLicenceSettingAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Return Not _referLicenceSettingBefore.Equals(_referLicenceSettingAfter)
        End Function

        Protected Function isModifiedNetworkSetting() As Boolean
            Dim _networkSettingBefore = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim _networkSettingAfter = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            ' Network settings sit directly under DeviceAdminSetting, outside PermanentSetting.
            Return Not _networkSettingBefore.Equals(_networkSettingAfter)
        End Function

        Protected Function isModifiedPanelSetting() As Boolean
            Dim _panelButtonBefore = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim _panelButtonAfter = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            ' The panel counts as changed when either ApplicationKey or the soft-key list differs;
            ' the soft-key lists are compared only if ApplicationKey is unchanged.
            Return Not _panelButtonBefore.Equals(_panelButtonAfter) OrElse Not m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList.Equals(m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList)
        End Function

#End Region


    End Class
End Namespace
