' Writes per-user authentication data, clears user and track counters, and writes changed admin
' setting sections to the device. Each public loop builds one XML request per selected item using
' the session's m_AuthKey and m_LockKey. It sends that request through m_Req.Request, logs the
' request and reply, stores the reply in m_Response and checks it with CMessageUtility.IsAck. On
' the first rejected reply it records the fault through GetFault and GetOpenApiError, then returns
' False. WriteAdminData relies on the isModified functions, which compare the m_BeforeDeviceData
' and m_AfterDeviceData snapshots, so both snapshots must be loaded before WriteAdminData is
' called.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Parser
Imports System.Xml.XPath
Imports System.IO
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Namespace SdkLibV422.ComSequence
    ''' <summary>
    ''' SDKシーケンスの抽象クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence
#Region "Members"
        ''' <summary>
        ''' 操作対象の複合機の書込み前データを管理する変数
        ''' </summary>
        Protected m_BeforeDeviceData As DataObjectV422.Device.CDeviceData
        ''' <summary>
        ''' 操作対象の複合機の書込み後データを管理する変数
        ''' </summary>
        Protected m_AfterDeviceData As DataObjectV422.Device.CDeviceData

#End Region


#Region "パスワード設定系"
        '-- UserAuth
        Public Function WriteUserAuthData(_UserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection) As Boolean
            ' Returns True without sending anything when user support or auth-device support is
            ' absent, so callers see an unsupported device as success. Otherwise each user with
            ' auth data gets its own request. The first rejected request stops the loop and
            ' returns False, and users written before it stay written.
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            ' This starting value is overwritten for each user inside the loop before it is read.
            Dim deviceType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' TypeCode and BinaryCount are passed unchanged to m_Req.Request; the counter-clearing
            ' methods below use the same values.
            Dim TypeCode As Integer = 0
            Dim BinaryCount As Integer = 1000
            Dim DataSize As Integer = 100
            Dim IsAttachment As Boolean = False
            Dim RequestStr As String
            Dim ResponseStr As String
            Dim Successcount As Integer = 0
            Dim BioType As Integer
            Dim o As DataObjectV422.Device.UserAuth.CUserInfo
            ' Declared outside the loop so the outer Catch can still see the name of the last temp
            ' file created.
            Dim BinaryFiles As String = Nothing
            Dim CardType As String = ""

            ' Declared outside the loop, so it keeps its last assigned size into the next user.
            ' Each card case overwrites it, and the biometric case hands it to GetBioAuthType.
            Dim cardDataSize As Integer = 0
            Dim authDataType As String
            Dim dispMsg As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' The total shown is the size of the passed collection.
            ' Skipped users also leave gaps in the numbering.
            Dim maxCountStatus As String = "/" & _UserInfoCollection.Count

            ' Only the biometric case reassigns this. Card requests therefore carry either this
            ' default or the value set for an earlier biometric user in BiometricAuthDeviceType.
            Dim bioDeviceType As String = "Au101"

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    o = _UserInfoCollection.Item(i)
                    authDataType = ""
                    ' The mapped type decides the branch. A value with no matching Case, such as
                    ' None, leaves authDataType empty, so that user is skipped with no request and
                    ' no progress event.
                    deviceType = ConvertAuthDataType(GetAuthDataType(), o.UserAuthData.AuthDataType)
                    Select Case deviceType
                        ' CardType is cleared here so that the empty CardType element can be
                        ' stripped from the request further down.
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            authDataType = "BiometricAuth"
                            CardType = ""
                            bioDeviceType = GetBioAuthType(cardDataSize)
                        ' Most card types use 16 bytes; only FcfGeneral, FCFCampus and SSFC use 16
                        ' * 17 = 272 bytes.
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            authDataType = "CardAuth"
                            CardType = "Felica"
                            cardDataSize = 16
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            authDataType = "CardAuth"
                            CardType = "Mifare"
                            cardDataSize = 16
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            authDataType = "CardAuth"
                            CardType = "Hid"
                            cardDataSize = 16
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            authDataType = "CardAuth"
                            CardType = "FcfGeneral"
                            cardDataSize = 16 * 17
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFCampus
                            authDataType = "CardAuth"
                            CardType = "FcfCampus"
                            cardDataSize = 16 * 17
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                            authDataType = "CardAuth"
                            CardType = "Ssfc"
                            cardDataSize = 16 * 17
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            authDataType = "CardAuth"
                            CardType = "LegicPid"
                            cardDataSize = 16
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            authDataType = "CardAuth"
                            CardType = "MifarePid"
                            cardDataSize = 16
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            authDataType = "CardAuth"
                            CardType = "HidIClass"
                            cardDataSize = 16
                        Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authDataType = "CardAuth"
                            CardType = "FelicaPrivate"
                            cardDataSize = 16
                    End Select
                    ' Only users whose type matched one of the cases above reach this block.
                    If Not authDataType.Equals("") Then
                        If o.UserAuthData.AuthData Is Nothing Then
                            '参照ファイルパスでデータを読み込む場合は、データがNothingなのでここでの処理は実行されない。
                            Continue For
                        End If
                        If Not o.UserAuthData.AuthData.Length > 0 Then
                            'データは読み込まれているがデータが０であれば処理を行わない。
                            Continue For
                        End If

                        ' The progress text is the resource message followed by the position and
                        ' total; for the third of 10 users it ends in "3/10".
                        RaiseEvent NowExcutingStatus(dispMsg & i + 1 & maxCountStatus)

                        ' The data is a hex string with two characters per byte. For a 16-byte
                        ' card, "0123ABCD" (8 chars) gets 24 'F' characters appended to reach 32;
                        ' a 272-byte card reaches 544. PadRight never shortens, so longer input is
                        ' sent as is. The padded value is written back into the caller's
                        ' CUserInfo.
                        o.UserAuthData.AuthData = o.UserAuthData.AuthData.PadRight(cardDataSize * 2, "F"c)

                        ' The temp file sits in m_DataFolder, named from AuthNo followed directly
                        ' by a random number from m_rnd. For example, AuthNo 5 and random value
                        ' 123 give authtemp_5123.bin.
                        BinaryFiles = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", o.AuthUserSetting.AuthNo, m_rnd.Next())

                        ' The attachment file is built from the padded hex data and cardDataSize.
                        ' The same cardDataSize goes into AuthDataSize below, so the request and
                        ' the attachment state the same size.
                        CMessageUtility.MakeAttachDataFile(BinaryFiles, o.UserAuthData.AuthData, cardDataSize)
                        ' DeviceAuthMethod is CardAuth or BiometricAuth. The card type, the
                        ' biometric device type and the byte size travel alongside the session's
                        ' auth and lock keys.
                        RequestStr = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>", m_AuthKey, m_LockKey, o.AuthUserSetting.AuthNo, authDataType, CardType, bioDeviceType, cardDataSize)
                        If deviceType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            ' CardType is "" for biometric users, so the formatted text contains
                            ' exactly "<CardType></CardType>"; removing it sends the biometric
                            ' request with no CardType element.
                            RequestStr = RequestStr.Replace("<CardType></CardType>", "")
                        End If
                        IsAttachment = True 'Binaryをattachmentに設定
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", RequestStr)
                        ' The temp file travels as an attachment. The reply is kept in m_Response
                        ' so later code can read the last device answer.
                        ResponseStr = m_Req.Request("AppReqSetUserAuthData", TypeCode, BinaryCount, RequestStr, BinaryFiles, IsAttachment)
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", ResponseStr)
                        m_Response = ResponseStr

                        ' The attachment path is logged before the file is removed.
                        myLogger.log(BinaryFiles, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                        ' A failed deletion is ignored so that a leftover file cannot turn a user
                        ' already written into a failure. If Request throws, the outer Catch
                        ' deletes the file instead.
                        Try
                            '生成されたテンポラリファイルを削除
                            If System.IO.File.Exists(BinaryFiles) Then
                                System.IO.File.Delete(BinaryFiles)
                            End If
                        Catch ex As Exception

                        End Try

                        ' An acknowledged reply counts as success for this user, and the user name
                        ' is logged.
                        If CMessageUtility.IsAck(ResponseStr, m_MessageNamespace) Then
                            Successcount += 1
                            log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            Dim ErrorDetail As String = ""
                            ' Fault extraction has its own Try, so a reply that cannot be parsed
                            ' still leads to the per-user failure log and a False result rather
                            ' than the outer Catch.
                            Try
                                m_Fault = CMessageUtility.GetFault(ResponseStr, m_MessageNamespace)
                                '-- Set LastError
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If Not m_Fault Is Nothing Then
                                ErrorDetail = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            ' Stops at the first rejected user: later users are not attempted, and
                            ' earlier successful writes are not undone.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Removes a temp file left behind when an exception struck between its creation
                ' and its deletion. The Exists check covers a name whose file was already deleted
                ' for an earlier user.
                Try
                    If BinaryFiles IsNot Nothing AndAlso System.IO.File.Exists(BinaryFiles) Then
                        System.IO.File.Delete(BinaryFiles)
                    End If
                Catch
                End Try
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' Clears the loop variable on every exit path: normal return, rejection or
                ' exception.
                o = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Maps the user-side auth data enum to the device-side enum member of the same name. Any
        ''' unmatched user value returns None, which WriteUserAuthData treats as "skip this user".
        ''' </summary>
        Private Function ConvertAuthDataType(oDeviceType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, oUserDeviceType As DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Dim AuthDataType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            Select Case oUserDeviceType
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FCFCampus
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFCampus
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.SSFC
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                Case DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                    AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
            End Select
            Return AuthDataType
        End Function


        ''' <summary>
        ''' A Nothing or empty collection returns True at once. Otherwise only items flagged
        ''' IsExecuteCounterClear are sent, one request per AuthNo, with UserType User and AllItem
        ''' false so only that user's counter is cleared. The first rejection returns False, leaving
        ''' later flagged users untouched.
        ''' </summary>
        Public Function ClearUserCounter(_UserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection) As Boolean

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If


            Dim TypeCode As Integer = 0
            Dim BinaryCount As Integer = 1000
            Dim IsAttachment As Boolean = False
            Dim IsSuccess As Boolean = True
            Dim RequestStr As String
            Dim ResponseStr As String
            Dim Successcount As Integer = 0
            Dim o As DataObjectV422.Device.UserAuth.CUserInfo

            Dim dispMsg As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            Dim maxCountStatus As String = "/" & _UserInfoCollection.Count
            Try


                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    If _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                        o = _UserInfoCollection.Item(i)

                        ' The counter shown is the item's position in the whole collection, not
                        ' among flagged items. For example, if only item 4 of 6 is flagged, the
                        ' single message ends in "4/6".
                        RaiseEvent NowExcutingStatus(dispMsg & i + 1 & maxCountStatus)

                        RequestStr = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>", m_AuthKey, m_LockKey, o.AuthUserSetting.AuthNo)
                        myLogger.XmlLog("ClearUserCounter_In", RequestStr)
                        ResponseStr = m_Req.Request("AppReqClearAuthCounter", TypeCode, BinaryCount, RequestStr)
                        myLogger.XmlLog("ClearUserCounter_Out", ResponseStr)
                        m_Response = ResponseStr
                        If CMessageUtility.IsAck(ResponseStr, m_MessageNamespace) Then
                            Successcount += 1
                            log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            ' Fault extraction is not guarded here. If it throws, the outer Catch
                            ' logs "Exception" instead of the user name and returns False.
                            m_Fault = CMessageUtility.GetFault(ResponseStr, m_MessageNamespace)
                            '-- Set LastError
                            GetOpenApiError()
                            log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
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
        ''' Returns True without any request when track support is absent. The collection must not
        ''' be Nothing, because its Count is read before the Try. Each flagged track is cleared by
        ''' TrackID with TrackType Private and AllItem false, and the first rejection returns False.
        ''' </summary>
        Public Function ClearTrackCounter(_TrackInfoCollection As DataObjectV422.Device.UserAuth.CTrackInfoCollection) As Boolean

            If Not isSupportTrack() Then Return True

            Dim TypeCode As Integer = 0
            Dim BinaryCount As Integer = 1000
            Dim IsAttachment As Boolean = False
            Dim IsSuccess As Boolean = True
            Dim RequestStr As String
            Dim ResponseStr As String
            Dim o As DataObjectV422.Device.UserAuth.CTrackInfo

            Dim dispMsg As String = CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            Dim maxCountStatus As String = "/" & _TrackInfoCollection.Count

            Try

                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    If _TrackInfoCollection.Item(i).IsExecuteCounterClear Then
                        ' As in ClearUserCounter, the position counts every track, whether flagged
                        ' or not.
                        RaiseEvent NowExcutingStatus(dispMsg & i + 1 & maxCountStatus)
                        o = _TrackInfoCollection.Item(i)

                        RequestStr = String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>", m_AuthKey, m_LockKey, o.TrackSetting.TrackID)
                        myLogger.XmlLog("ClearTrackCounter_In", RequestStr)

                        ResponseStr = m_Req.Request("AppReqClearTrackCounter", TypeCode, BinaryCount, RequestStr)
                        myLogger.XmlLog("ClearTrackCounter_Out", ResponseStr)
                        m_Response = ResponseStr
                        If CMessageUtility.IsAck(ResponseStr, m_MessageNamespace) Then
                            ' The log label is TrackName when it is neither Nothing nor empty, and
                            ' TrackInfo otherwise; the failure branch uses the same choice.
                            If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If
                        Else
                            m_Fault = CMessageUtility.GetFault(ResponseStr, m_MessageNamespace)
                            '-- Set LastError
                            GetOpenApiError()
                            If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If
                            ' Returning here leaves later flagged tracks uncleared, while earlier
                            ' cleared tracks stay cleared.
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

        '---- Write
        Protected Function WriteAdminData() As Boolean

            'DeviceGeneralSetting書込み
            If isModifiedDeviceGeneralSetting() Then
                ' Sections are written in this fixed order, each only when its before and after
                ' snapshots differ. A failure in this first section only records GET_OPTION and
                ' carries on to the rest. Every later failure records its own code and returns
                ' False at once. For example, if both power and fax changed and the power write
                ' fails, fax is never sent and LastError is GET_POWER.
                If Not WriteDeviceGeneralSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If
            'AdminPermanentSetting書込み
            If isModifiedAdminPermanentSetting() Then
                ' From here on, a failed write ends the sequence, and sections already written are
                ' not rolled back.
                If Not WriteAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            'ScanSetting書込み
            If isModifiedScanSetting() Then
                If Not WriteScanSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            'PowerSetting書込み
            If isModifiedPowerSetting() Then
                If Not WritePowerSetting() Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If
            'FaxSetting書込み
            If isModifiedFaxSetting() Then
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            'WeeklyTimer書込み
            If isModifiedWeeklyTimerSetting() Then
                If Not WriteWeeklyTimerSetting() Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If
            'WorkingDaySetting書込み
            If isModifiedWorkingDaySetting() Then
                If Not WriteWorkingDaySetting() Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If
            'ReferLicence書込み
            If isModifiedReferLicenceSetting() Then
                If Not WriteDevicePermanentSetting_ReferLicence() Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If
            'NetworkSetting書込み
            If isModifiedNetworkSetting() Then
                If Not WriteNetworkSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            'BoxPermanent書込み
            If isModifiedBoxPermanentSetting() Then
                If Not WriteBoxPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If
            ' Also reached when no section differs, in which case nothing is sent.
            Return True
        End Function

#Region "Modified"
        ''' <summary>
        ''' Compares the Admin part of the permanent settings in the two snapshots using CAdmin's
        ''' Equals. If that type does not override Equals, reference equality applies, and two
        ''' separate instances always count as modified. Both snapshots and the nested objects on
        ''' the path must be non-Nothing, or the property access throws.
        ''' </summary>
        Protected Function isModifiedAdminPermanentSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.Permanent.CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim a As DataObjectV422.Device.AdminSetting.Permanent.CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' Reads from DeviceDetailInfo rather than PermanentSetting; WriteAdminData checks this
        ''' section first.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim a As DataObjectV422.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' The fax section of the permanent settings; its result decides whether WriteFaxSetting
        ''' runs.
        ''' </summary>
        Protected Function isModifiedFaxSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.Permanent.CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim a As DataObjectV422.Device.AdminSetting.Permanent.CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' The power section; a failed write after a True result here is reported as GET_POWER.
        ''' </summary>
        Protected Function isModifiedPowerSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.Permanent.CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim a As DataObjectV422.Device.AdminSetting.Permanent.CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' The scan section of the permanent settings, compared with CScan's Equals.
        ''' </summary>
        Protected Function isModifiedScanSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.Permanent.CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim a As DataObjectV422.Device.AdminSetting.Permanent.CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' The weekly timer section; a failed write after a True result here is reported as
        ''' GET_WEEKLYTIMER.
        ''' </summary>
        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim a As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' The working-day section; a failed write after a True result here is reported as
        ''' GET_WORKINGDAY.
        ''' </summary>
        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.Permanent.CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim a As DataObjectV422.Device.AdminSetting.Permanent.CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' The licence-reference section, written through WriteDevicePermanentSetting_ReferLicence
        ''' when this returns True.
        ''' </summary>
        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.Permanent.CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim a As DataObjectV422.Device.AdminSetting.Permanent.CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim result = Not b.Equals(a)
            Return result
        End Function

        ''' <summary>
        ''' The network settings hang directly off DeviceAdminSetting, not off PermanentSetting; a
        ''' failed write after a True result here is reported as GET_NETWORKSETTING.
        ''' </summary>
        Protected Function isModifiedNetworkSetting() As Boolean
            Dim b As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim a As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Dim result = Not b.Equals(a)
            Return result
        End Function

#End Region

    End Class

End Namespace
