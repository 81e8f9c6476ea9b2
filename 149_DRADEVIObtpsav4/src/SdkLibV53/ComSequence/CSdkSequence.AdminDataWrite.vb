' Writes a device's administrator-side state back to it through m_Req, one XML request per item.
' It covers user authentication data with attached binary files, per-user and per-track counter
' clears, and a set of admin setting sections. Each per-item loop builds a request from m_AuthKey
' and m_LockKey, logs it, sends it with m_Req.Request, logs the reply, stores it in m_Response and
' checks it with CMessageUtility.IsAck; a non-ack fills m_Fault and calls GetOpenApiError.
' WriteAdminData picks which sections to send by comparing the m_BeforeDeviceData and
' m_AfterDeviceData snapshots through the isModified functions, then calls each section's writer
' in a fixed order. Progress goes out through the NowExcutingStatus event as a resource message
' followed by "index/total".
Imports System.IO
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Attribute
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.BoxData
Imports DRADEVIO.bt.psa.v4.DataObjectV53.DeviceStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.TemporaryProfile
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserData
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Sn
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.LibraryUtility
Imports DRADEVIO.bt.psa.v4.DataConvertV53.Convert
Imports ICSharpCode
Imports System.Resources


Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "SEQUENCEの中で共通して使うデータ定義＆プロパティ"


#End Region

#Region "ユーザ認証情報書込み"
        ''' <summary>
        ''' ユーザ認証情報書込み
        ''' </summary>
        ''' <param name="_UserInfoCollection">書込むユーザ認証情報</param>
        ''' <returns>成否(成功:True, 失敗:False)</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection, Optional ByVal isRestore As Boolean = False) As Boolean
            ' An unsupported user or auth device counts as success: nothing is sent and True
            ' returns, so a caller cannot tell a skip from a completed write.
            If Not Me.isSupportUser() Then
                Return True
            End If

            If Not Me.isSupportAuthDevice() Then
                Return True
            End If

            ' This first value is replaced for every user inside the loop before it is read.
            Dim AuthDataTypeEnum As CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType()
            Dim loopCount As Integer
            ' tryCount and sleepTime are passed unchanged to every request in the loop.
            Dim tryCount As Integer = 0
            Dim sleepTime As Integer = 1000
            'Move AppReq
            Dim moveCount As Integer = 100
            Dim bNamespace As Boolean = False

            ' Declared outside the loop so the outer Catch can still delete the last attachment
            ' file that was created.
            Dim RequestFile As String = Nothing
            Dim RequestString As String
            Dim Response As String
            ' The attachment size in bytes, which is also sent as AuthDataSize. It is not reset
            ' per user, so a case that does not assign it here (Biometric, or ExtraCardType with
            ' no AuthData) keeps the previous user's value, or 0 for the first user.
            Dim bt As Integer
            Dim userInfo As CUserInfo = Nothing
            Dim cardtype As String = ""
            Dim counter As Integer = 0
            ' sCount and sSlash form the progress text; with 5 users the third one prints the
            ' message followed by "3/5".
            Dim sCount As String = DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            Dim sSlash As String = "/" + CStr(_UserInfoCollection.Count)
            ' Sent as BiometricAuthDeviceType. Only the Biometric case reassigns it, and the new
            ' value then stays for every later user in the same call.
            Dim sCmdNo As String = "Au102"

            Try

                ' Users are written one at a time in collection order; a failure outside restore
                ' mode ends the call with the earlier users already written.
                For loopCount = 0 To _UserInfoCollection.Count - 1
                    userInfo = _UserInfoCollection.Item(loopCount)
                    Dim authtype As String = ""

                    ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                    AuthDataTypeEnum = ConvertAuthDataType(Me.GetAuthDataType(), userInfo.UserAuthData.AuthDataType)

                    ' Each case fixes the DeviceAuthMethod text (authtype), the CardType text and
                    ' the byte size bt. Felica, Mifare, Hid, LegicPid, MifarePid, HidIClass and
                    ' FelicaPrivate use 16 bytes; FcfGeneral, FcfCampus and Ssfc use 272. A type
                    ' with no case leaves authtype empty, and that user is skipped below.
                    Select Case AuthDataTypeEnum
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            authtype = "BiometricAuth"
                            cardtype = ""
                            sCmdNo = GetBioAuthType(bt)
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            authtype = "CardAuth"
                            cardtype = "Felica"
                            bt = 16
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            authtype = "CardAuth"
                            cardtype = "Mifare"
                            bt = 16
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            authtype = "CardAuth"
                            cardtype = "Hid"
                            bt = 16
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            authtype = "CardAuth"
                            cardtype = "FcfGeneral"
                            bt = 272
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            authtype = "CardAuth"
                            cardtype = "FcfCampus"
                            bt = 272
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            authtype = "CardAuth"
                            cardtype = "Ssfc"
                            bt = 272
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            authtype = "CardAuth"
                            cardtype = "LegicPid"
                            bt = 16
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            authtype = "CardAuth"
                            cardtype = "MifarePid"
                            bt = 16
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            authtype = "CardAuth"
                            cardtype = "HidIClass"
                            bt = 16
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authtype = "CardAuth"
                            cardtype = "FelicaPrivate"
                            bt = 16
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authtype = "CardAuth"
                            ' The card type name is read from the target device's card-auth
                            ' setting instead of a fixed string.
                            cardtype = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            ' When AuthData is Nothing, bt keeps its earlier value; the size comes
                            ' only from the first-area string.
                            If userInfo.UserAuthData.AuthData IsNot Nothing Then
                                ' Integer division gives the byte count from the character count:
                                ' 20 characters give syrivo = 10, and 21 characters also give
                                ' 10.
                                bt = userInfo.UserAuthData.AuthData.Length \ 2
                            End If
                            Exit Select
                    End Select
                    ' A user is sent only when its type matched a case and it has AuthData, or a
                    ' non-empty AuthData2. Otherwise it is skipped without a progress event.
                    If (Not authtype.Equals("")) AndAlso (userInfo.UserAuthData.AuthData IsNot Nothing) Then
                        'OK
                    ElseIf (Not authtype.Equals("")) AndAlso (userInfo.UserAuthData.AuthData2 IsNot Nothing) AndAlso (userInfo.UserAuthData.AuthData2.Length > 0) Then
                        'OK
                    Else
                        Continue For
                    End If

                    ' Progress counts positions in the collection, so skipped users still use up
                    ' numbers; "4/5" may be only the second user actually written.
                    RaiseEvent NowExcutingStatus(sCount + CStr(loopCount + 1) + sSlash)
                    ' m_rnd.Next() adds a random suffix so two temp files for the same AuthNo do
                    ' not share a name; the file lives in m_DataFolder.
                    RequestFile = String.Format(m_DataFolder + "\authtemp_{0}{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                    ' Only "FirstArea" and "SecondArea" produce an attachment here; any other area
                    ' text still sends the request with this file path, but nothing was written to
                    ' it.
                    If userInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                        ' Pads to syrivo * 2 characters, two per byte, as the GeneralCard case
                        ' computes syrivo from Length \ 2. With syrivo = 16 the target is 32
                        ' characters, so a 10-character value gains 22 "F" characters. PadRight
                        ' never shortens, so longer data is passed on at its full length.
                        userInfo.UserAuthData.AuthData = userInfo.UserAuthData.AuthData.PadRight(bt * 2, "F"c)
                        ' The attachment is built from the padded hex string with size bt, and the
                        ' same bt goes into AuthDataSize below.
                        CMessageUtility.MakeAttachDataFile(RequestFile, userInfo.UserAuthData.AuthData, bt)
                    ElseIf userInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                        ' Same padding for the second area; with 272 bytes, AuthData2 is padded to
                        ' 544 characters.
                        userInfo.UserAuthData.AuthData2 = userInfo.UserAuthData.AuthData2.PadRight(bt * 2, "F"c)
                        CMessageUtility.MakeAttachDataFile(RequestFile, userInfo.UserAuthData.AuthData2, bt)
                    End If

                    ' Placeholders in order: AuthKey, LockKey, AuthNo, DeviceAuthMethod, CardType,
                    ' BiometricAuthDeviceType, AuthDataArea, AuthDataSize.
                    Dim TEMPLATE_STRING As String = "<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>"
                    RequestString = String.Format(TEMPLATE_STRING, m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, authtype, cardtype, sCmdNo, userInfo.UserAuthData.AuthDataArea, bt)
                    ' For biometric users cardtype is "", so the element renders exactly as
                    ' "<CardType></CardType>" and this Replace drops it from the request.
                    If AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        RequestString = RequestString.Replace("<CardType></CardType>", "")
                    End If
                    ' Passed to Request together with the attachment path; it is set on every
                    ' iteration.
                    bNamespace = True

                    Me.myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", RequestString)

                    ' The attachment file path travels with this request.
                    Response = m_Req.Request("AppReqSetUserAuthData", tryCount, sleepTime, RequestString, RequestFile, bNamespace)

                    Me.myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", Response)


                    ' m_Response keeps only the reply for the last user sent.
                    m_Response = Response

                    Me.myLogger.log(RequestFile, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                    ' The temp file is removed whether or not the device acked, and a failed
                    ' delete is ignored so it cannot turn a written user into a failure.
                    Try
                        If System.IO.File.Exists(RequestFile) Then
                            System.IO.File.Delete(RequestFile)
                        End If
                    Catch ex As Exception
                    End Try

                    ' counter counts acked users, and in restore mode rejected ones too; it does
                    ' not affect the return value.
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                        counter += 1
                        ' The logged name comes from the collection item at loopCount, the same
                        ' object held in userInfo.
                        Me.log("SetUserAuthData", True, _UserInfoCollection.Item(loopCount).AuthUserSetting.UserName)
                    Else
                        ' Fault parsing and GetOpenApiError are guarded, so an unreadable fault
                        ' reply still reaches the logging and restore handling below.
                        Try
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim sError As String = ""
                        If (m_Fault IsNot Nothing) Then
                            sError = m_Fault.detail.Result.ErrorDetails
                        End If
                        Me.log("SetUserAuthData", False, _UserInfoCollection.Item(loopCount).AuthUserSetting.UserName)

                        ' Outside restore mode the first rejection ends the call with False. In
                        ' restore mode the rejection is logged and the loop goes on, so the call
                        ' can still return True.
                        If Not isRestore Then
                            Return False
                        End If

                        counter += 1
                    End If
                Next

                ' Reached when every user was sent or skipped; in restore mode, rejected users do
                ' not change this result.
                Return True

            Catch ex As Exception
                ' Any exception in the loop, including one from padding or file creation, lands
                ' here: the last attachment is deleted if present and the call reports False.
                Try
                    If System.IO.File.Exists(RequestFile) Then
                        System.IO.File.Delete(RequestFile)
                    End If
                Catch
                End Try
                Me.log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' Runs on every exit path, including the early Return False inside the loop.
                userInfo = Nothing
            End Try

        End Function

#End Region

#Region "ユーザカウンタの回復動作"
        ''' <summary>
        ''' ユーザカウンタの回復動作
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザ認証情報</param>
        ''' <returns>成否(成功:True, 失敗:False)</returns>
        ''' <remarks></remarks>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' A missing or empty collection needs no request and reports success.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If


            'Move AppReq
            Dim tryCount As Integer = 0
            ' tryCount and sleepTime go unchanged to each Request call.
            Dim sleepTime As Integer = 1000

            Dim seqRes As Boolean = False
            Dim counterRes As Boolean = True

            Dim loopCount As Integer
            Dim userAuthInfo As CUserInfo
            Dim counter As Integer = 0

            ' Progress text works as in WriteUserAuthData and is numbered by collection position,
            ' so skipped users still use up numbers.
            Dim sCount As String = DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            Dim sSlash As String = "/" + CStr(_UserInfoCollection.Count)
            Try

                For loopCount = 0 To _UserInfoCollection.Count - 1
                    ' Only users flagged IsExecuteCounterClear get a request; the others are
                    ' skipped without a progress event.
                    If Not _UserInfoCollection.Item(loopCount).IsExecuteCounterClear Then
                        Continue For
                    End If

                    userAuthInfo = _UserInfoCollection.Item(loopCount)

                    'Observer 通知
                    RaiseEvent NowExcutingStatus(sCount + CStr(loopCount + 1) + sSlash)

                    'カウンタクリアコマンド発行
                    Dim ClearAuthCounterReq As String = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>", m_AuthKey, m_LockKey, userAuthInfo.AuthUserSetting.AuthNo)

                    ' Each request clears one user's counter: AllItem is false, AuthNo picks the
                    ' user and UserType is fixed to User.
                    Me.myLogger.XmlLog("ClearUserCounter_In", ClearAuthCounterReq)

                    Dim ClearAuthCounterRes As String = m_Req.Request("AppReqClearAuthCounter", tryCount, sleepTime, ClearAuthCounterReq)

                    Me.myLogger.XmlLog("ClearUserCounter_Out", ClearAuthCounterRes)

                    ' Holds only the latest reply.
                    m_Response = ClearAuthCounterRes

                    ' The first non-ack stops the loop and returns False; counters already cleared
                    ' for earlier users stay cleared.
                    If CMessageUtility.IsAck(ClearAuthCounterRes, m_MessageNamespace) = True Then
                        counter += 1
                        Me.log("ClearUserCounter", True, _UserInfoCollection.Item(loopCount).AuthUserSetting.UserName)
                    Else
                        ' Fault parsing is not guarded here; an exception from it goes to the
                        ' Catch below, which also returns False.
                        m_Fault = CMessageUtility.GetFault(ClearAuthCounterRes, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("ClearUserCounter", False, _UserInfoCollection.Item(loopCount).AuthUserSetting.UserName)
                        Return False
                    End If
                Next

                ' Also returned when no user was flagged for clearing.
                Return True

            Catch ex As Exception
                Me.log("ClearUserCounter", False, "Exception")
                Return False
            Finally
            End Try

        End Function

#End Region

#Region "トラックカウンタの回復動作"
        ''' <summary>
        ''' トラックカウンタの回復動作
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報</param>
        ''' <returns>成否(成功:True, 失敗:False)</returns>
        ''' <remarks></remarks>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' Devices without track support report success and no request is sent.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            'Move AppReq
            Dim tryCount As Integer = 0
            Dim sleepTime As Integer = 1000

            Dim seqRes As Boolean = False
            Dim counterRes As Boolean = True

            Dim loopCount As Integer
            Dim trackinfo As CTrackInfo
            Dim sCount As String = DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' Count is read before the Try, so anything thrown by this line reaches the caller
            ' instead of the Catch below.
            Dim sSlash As String = "/" + CStr(_TrackInfoCollection.Count)
            Try
                For loopCount = 0 To _TrackInfoCollection.Count - 1
                    ' Only tracks flagged IsExecuteCounterClear are cleared; the progress number
                    ' still counts every position.
                    If Not _TrackInfoCollection.Item(loopCount).IsExecuteCounterClear Then
                        Continue For
                    End If
                    'クリア動作
                    RaiseEvent NowExcutingStatus(sCount + CStr(loopCount + 1) + sSlash)
                    trackinfo = _TrackInfoCollection.Item(loopCount)


                    'カウンタクリアコマンド発行

                    Dim ClearTrackCounterReq As String = String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>", m_AuthKey, m_LockKey, trackinfo.TrackSetting.TrackID)

                    ' The request clears one Private track's counter: AllItem is false and TrackID
                    ' picks the track.
                    Me.myLogger.XmlLog("ClearTrackCounter_In", ClearTrackCounterReq)

                    Dim ClearTrackCounterRes As String = m_Req.Request("AppReqClearTrackCounter", tryCount, sleepTime, ClearTrackCounterReq)

                    Me.myLogger.XmlLog("ClearTrackCounter_Out", ClearTrackCounterRes)

                    ' Holds only the latest reply.
                    m_Response = ClearTrackCounterRes

                    If CMessageUtility.IsAck(ClearTrackCounterRes, m_MessageNamespace) = True Then
                        ' The log label is TrackName when it is non-empty, otherwise TrackInfo;
                        ' the failure branch below makes the same choice.
                        If _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName.Equals("") Then
                            Me.log("ClearTrackCounter", True, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName)
                        Else
                            Me.log("ClearTrackCounter", True, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackInfo)
                        End If

                    Else
                        ' The first non-ack ends the call with False after logging; tracks already
                        ' cleared stay cleared.
                        m_Fault = CMessageUtility.GetFault(ClearTrackCounterRes, m_MessageNamespace)
                        GetOpenApiError()
                        If _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName.Equals("") Then
                            Me.log("ClearTrackCounter", False, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName)
                        Else
                            Me.log("ClearTrackCounter", False, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackInfo)
                        End If

                        Return False
                    End If
                Next

                ' Also returned when no track was flagged for clearing.
                Return True

            Catch ex As Exception
                Me.log("ClearTrackCounter", False, "Exception")
                Return False
            Finally
            End Try


        End Function

#End Region

#Region "Adminデータ書込み"
        ''' <summary>
        ''' Adminデータ書込み
        ''' </summary>
        ''' <returns>成否(成功:True, 失敗:False)</returns>
        ''' <remarks></remarks>
        Protected Function WriteAdminData() As Boolean

            ' A section is written only when its after snapshot differs from its before snapshot,
            ' in the fixed order below. A failed general setting only sets LastError and the
            ' method goes on, so a later success can still return True with LastError left at
            ' GET_OPTION.
            If Me.isModifiedDeviceGeneralSetting Then
                Dim result As Boolean = Me.WriteDeviceGeneralSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            ' From here on, each failed section sets its LastError code and returns False at once,
            ' so later sections are not written.
            If Me.isModifiedAdminPermanentSetting Then
                Dim result As Boolean = Me.WriteAdminPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedScanSetting Then
                Dim result As Boolean = Me.WriteScanSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            ' A power failure reports GET_POWER; most other sections share GET_OPTION or
            ' GET_NETWORKSETTING as shown.
            If Me.isModifiedPowerSetting Then
                Dim result As Boolean = Me.WritePowerSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            If Me.isModifiedFaxSetting Then
                Dim result As Boolean = Me.WriteFaxSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedWeeklyTimerSetting Then
                Dim result As Boolean = Me.WriteWeeklyTimerSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            If Me.isModifiedWorkingDaySetting Then
                Dim result As Boolean = Me.WriteWorkingDaySetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If

            End If

            ' A failed licence-reference write sets SET_REFERLICENCESETTING before returning.
            If Me.isModifiedReferLicenceSetting Then
                Dim result As Boolean = Me.WriteDevicePermanentSetting_ReferLicence()
                If Not result Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            If Me.isModifiedNetworkSetting Then
                Dim result As Boolean = Me.WriteNetworkSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If Me.isModifiedPanelSetting Then
                Dim result As Boolean = Me.WritePanelSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The app list is written first, then the app icons are deleted and written again, in
            ' that order; a failure in any of the three steps stops the method.
            If Me.isModifiedOpenapiAppList Then
                Dim result As Boolean = Me.WriteOpenapiAppList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                result = Me.DeleteOpenapiAppIcon_App()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                result = Me.WriteOpenapiAppIcon_App()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If

            ' After the group list is written, each group gets exactly one icon call: a write when
            ' IsIconRegistration is set, otherwise a delete.
            If Me.isModifiedOpenapiAppGroupList Then
                Dim result As Boolean = Me.WriteOpenapiAppGroupList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                ' The groups are read from m_targetDevice.DeviceData, not from m_AfterDeviceData,
                ' which the change check uses.
                For Each cGroup As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If cGroup.IsIconRegistration Then
                        If Not Me.WriteOpenapiAppIcon_Group(cGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    Else
                        If Not Me.DeleteOpenapiAppIcon_Group(cGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If

            If Me.isModifiedGroupAffiliationAppList Then
                Dim result As Boolean = Me.WriteGroupAffiliationAppList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If


            ' The top menu list is deleted before it is written; if the delete fails, nothing is
            ' written and False returns.
            If Me.isModifiedPanelTopMenuList Then
                Dim ret As Boolean = Me.DeletePanelTopMenuList()
                If ret Then
                    Dim result As Boolean = Me.WritePanelTopMenuList()
                    If Not result Then
                        LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                Else
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If Me.isModifiedBoxPermanentSetting Then
                Dim result As Boolean = Me.WriteBoxPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            If Me.isModifiedAndroidPanel Then
                Dim result As Boolean = Me.WriteAndroidPanelPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            ' True when every changed section was written, and also when nothing changed.
            Return True
        End Function
        ''' <summary>
        ''' Each isModified function compares the same subtree of m_BeforeDeviceData and
        ''' m_AfterDeviceData with Equals. The answer is only as fine as that type's Equals, and the
        ''' before subtree must not be Nothing, or the call throws.
        ''' </summary>
        Protected Function isModifiedAdminPermanentSetting() As Boolean

            Dim BeforeAdminData As CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim AfterAdminData As CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

            Return (Not BeforeAdminData.Equals(AfterAdminData))

        End Function
        ''' <summary>
        ''' This one reads DeviceGeneralInfo under DeviceDetailInfo rather than under
        ''' PermanentSetting.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim BeforeDeviceGeneralInfoData As CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim AfterDeviceGeneralInfoData As CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            Return (Not BeforeDeviceGeneralInfoData.Equals(AfterDeviceGeneralInfoData))
        End Function

        Protected Function isModifiedFaxSetting() As Boolean
            Dim BeforeFaxData As CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim AfterFaxData As CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax

            Return (Not BeforeFaxData.Equals(AfterFaxData))
        End Function

        Protected Function isModifiedPowerSetting() As Boolean
            Dim BeforePowerData As CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim AfterPowerData As CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

            Return (Not BeforePowerData.Equals(AfterPowerData))
        End Function

        Protected Function isModifiedScanSetting() As Boolean
            Dim BeforeScanData As CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim AfterScanData As CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan

            Return (Not BeforeScanData.Equals(AfterScanData))
        End Function

        ''' <summary>
        ''' 週間タイマー設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            ' A difference here leads WriteAdminData to WriteWeeklyTimerSetting, which reports
            ' GET_WEEKLYTIMER on failure.
            Dim BeforeWeeklyTimer As CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim AfterWeeklyTimer As CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer

            Return (Not BeforeWeeklyTimer.Equals(AfterWeeklyTimer))
        End Function

        ''' <summary>
        ''' 稼働日設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWorkingDaySetting() As Boolean
            ' A difference here leads WriteAdminData to WriteWorkingDaySetting, which reports
            ' GET_WORKINGDAY on failure.
            Dim beforeWorkingDaySetting As CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim afterWorkingDaySetting As CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            Return (Not beforeWorkingDaySetting.Equals(afterWorkingDaySetting))
        End Function

        ''' <summary>
        ''' ライセンス参照設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim beforeReferLicenceSetting As CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim afterReferLicenceSetting As CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting

            Return (Not beforeReferLicenceSetting.Equals(afterReferLicenceSetting))
        End Function

        ''' <summary>
        ''' ネットワーク設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedNetworkSetting() As Boolean
            ' NetworkSetting sits directly under DeviceAdminSetting, not under PermanentSetting.
            Dim BeforeNetwork As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim AfterNetwork As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Return (Not BeforeNetwork.Equals(AfterNetwork))
        End Function

        ''' <summary>
        ''' パネルキー情報変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedPanelSetting() As Boolean
            ' Only ApplicationKey under Panel is compared here; the Openapi lists and the top menu
            ' have their own checks below.
            Dim BeforePanelKey As CApplicationKey = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim AfterPanelKey As CApplicationKey = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            Return (Not BeforePanelKey.Equals(AfterPanelKey))
        End Function

        ''' <summary>
        ''' When Equals reports any difference in the list, WriteAdminData rewrites the whole list
        ''' and deletes and rewrites all app icons.
        ''' </summary>
        Protected Function isModifiedOpenapiAppList() As Boolean
            Dim beforeData As COpenapiAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Dim afterData As COpenapiAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList

            Return (Not beforeData.Equals(afterData))
        End Function

        ''' <summary>
        ''' A difference here makes WriteAdminData rewrite the group list and send an icon write or
        ''' delete for every group.
        ''' </summary>
        Protected Function isModifiedOpenapiAppGroupList() As Boolean
            Dim beforeData As COpenapiAppGroupList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Dim afterData As COpenapiAppGroupList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

            Return (Not beforeData.Equals(afterData))
        End Function

        ''' <summary>
        ''' A difference here makes WriteAdminData call WriteGroupAffiliationAppList.
        ''' </summary>
        Protected Function isModifiedGroupAffiliationAppList() As Boolean
            Dim beforeData As CGroupAffiliationAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Dim afterData As CGroupAffiliationAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList

            Return (Not beforeData.Equals(afterData))
        End Function

        ''' <summary>
        ''' A difference here makes WriteAdminData delete and then rewrite the whole top menu list.
        ''' </summary>
        Protected Function isModifiedPanelTopMenuList() As Boolean
            Dim beforeData As CPanelTopMenuList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Dim afterData As CPanelTopMenuList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList

            Return (Not beforeData.Equals(afterData))
        End Function

#End Region


    End Class

End Namespace
