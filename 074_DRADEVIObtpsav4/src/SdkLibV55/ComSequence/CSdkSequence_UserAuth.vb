' Reads and writes a device's user-authentication data through XML requests sent with m_Req:
' per-user and per-track counters, the public user setting, stored card or biometric
' authentication data, and user auth settings. Each request method builds its request string
' around m_AuthKey (writes also carry m_LockKey), logs the request and reply through myLogger, and
' keeps the raw reply in m_Response. On a non-ack reply it fills m_Fault and calls GetOpenApiError
' before returning False. Read methods hand the reply to CMessageUtility, which merges it into the
' collections under m_targetDevice.DeviceDataB02.Authentication, while write methods send
' collections supplied by the caller. Most methods first test a capability such as isSupportUser
' or isSupportTrack and report success without contacting the device when it is missing, and paged
' reads ask for 100 entries a page for at most 10 pages.
Option Strict Off
Option Explicit On

Imports System.IO

Namespace SdkLibV55.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Sends one AppReqSetAuthCounter per user, in collection order, with counter XML built by
        ''' GetUserCounter. An empty collection sends nothing and returns True. The first non-ack
        ''' returns False and skips the remaining users, but counters already acknowledged for
        ''' earlier users stay applied on the device.
        ''' </summary>
        Public Function SetUserCounter(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection) As Boolean
            ' A device without user support is reported as success, not as an error, so callers
            ' cannot tell it apart from a completed write.
            If Not isSupportUser() Then
                Return True
            End If
            Dim strCounter As String
            Dim retString As String
            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000
            Dim i As Integer


            Try
                For i = 0 To _UserInfoCollection.Count - 1
                    strCounter = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetUserCounter(_UserInfoCollection.Item(i))

                    ' The counter XML from GetUserCounter is appended after LockKey inside the
                    ' root element, so it must already be a well-formed fragment; m_LockKey
                    ' accompanies every write in this file.
                    Dim sendString As String = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>",
                                           m_AuthKey, m_LockKey, strCounter)
                    myLogger.XmlLog("SetUserCounter_In", sendString)

                    retString = m_Req.Request("AppReqSetAuthCounter", pageSize, timeout, sendString)
                    myLogger.XmlLog("SetUserCounter_Out", retString)
                    ' m_Response is overwritten on every request, so after a failure it holds the
                    ' reply for the user that failed, not for earlier ones.
                    m_Response = retString
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                        log("SetUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    Else
                        ' The fault is parsed from the same reply that failed the ack test, and
                        ' GetOpenApiError runs only after m_Fault is set; the log names the user
                        ' whose counter was rejected.
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Any exception, including one from building the counter XML or reading a null
                ' AuthUserSetting, ends the whole loop with False, and the log shows "Exception"
                ' in place of a user name.
                log("SetUserCounter", False, "Exception")
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Follows the same per-item flow as SetUserCounter for tracks: gated by isSupportTrack,
        ''' counters built by GetTrackCounter, one AppReqSetTrackCounter per track, logging by
        ''' TrackName, stopping at the first non-ack.
        ''' </summary>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection) As Boolean
            If Not isSupportTrack() Then
                Return True
            End If
            Dim strCounter As String
            Dim retString As String
            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000
            Dim i As Integer


            Try
                For i = 0 To _TrackInfoCollection.Count - 1
                    strCounter = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(i))

                    Dim sendString As String = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>",
                                           m_AuthKey, m_LockKey, strCounter)
                    myLogger.XmlLog("SetTrackCounter_In", sendString)

                    retString = m_Req.Request("AppReqSetTrackCounter", pageSize, timeout, sendString)
                    myLogger.XmlLog("SetTrackCounter_Out", retString)
                    m_Response = retString
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                        log("SetTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                    Else
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads Private track counters from the device page by page and merges them into the
        ''' TrackCollection already held in m_targetDevice, so that collection must be loaded before
        ''' this call for the lookup table to match anything.
        ''' </summary>
        Public Function GetTrackCounter() As Boolean
            If Not isSupportTrack() Then
                Return True
            End If

            Dim bRet As Boolean

            ' Maps each TrackID to its index in TrackCollection so the parser can find the local
            ' track for each entry in the reply; if two tracks share an ID, the later index wins
            ' because assignment overwrites the key.
            Dim oTrackInfoColDic As New Hashtable
            Dim iTotalCount As Integer
            Dim iDetailPageSize As Integer = 100
            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000

            Dim sendString As String
            Dim retString As String

            Try

                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    oTrackInfoColDic(m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Item(i).TrackSetting.TrackID) = i
                Next

                ' Page n starts at offset (n - 1) * 100 + 1, for example page 3 asks for entries
                ' 201 to 300; the loop condition ends after page 10, so at most 1000 track
                ' counters are read.
                Dim iPage As Integer = 1
                Do

                    sendString = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>",
                        m_AuthKey,
                        (iPage - 1) * iDetailPageSize + 1,
                        iDetailPageSize)

                    myLogger.XmlLog("GetTrackCounter_In", sendString)
                    retString = m_Req.Request("AppReqGetTrackCounterInfo", pageSize, timeout, sendString)
                    myLogger.XmlLog("GetTrackCounter_Out", retString)
                    m_Response = retString
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                        ' SetTrackCounter both fills the matching tracks and returns the count
                        ' that drives paging below.
                        iTotalCount = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetTrackCounter(retString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, oTrackInfoColDic)
                        log("GetTrackCounter", True)

                        ' A page holding fewer than 100 entries is taken as the last one; a full
                        ' page of exactly 100 leads to another request for the next offset.
                        If iTotalCount < iDetailPageSize Then
                            Exit Do
                        End If
                    Else

                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                        GetOpenApiError()

                        ' Among this file's methods, only this failure path sets LastError, and it
                        ' uses the user-counter error code.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetTrackCounter", False)
                        Return False
                    End If


                    iPage += 1
                Loop While iPage <= 10

                bRet = True
            Catch ex As Exception
                ' An exception on any page logs and returns False without touching LastError;
                ' tracks merged from earlier pages remain updated.
                log("GetTrackCounter", False)
                bRet = False
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' Requests the single Public user (offset 1, length 1) and applies it to the device's
        ''' AuthSetting; the method is skipped with True when public users are not supported.
        ''' </summary>
        Public Function GetPublicUserAuthSetting() As Boolean
            If Not isSupportPublicUser() Then
                Return True
            End If

            Dim bRet As Boolean

            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000

            Dim sendString As String
            Dim retString As String

            Try
                ' Only m_AuthKey is substituted here; the backup flag and password sit inside
                ' UserListCondition, unlike the counter writes where they sit at the root.
                sendString = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey)

                myLogger.XmlLog("GetPublicUserAuthSetting_In", sendString)
                retString = m_Req.Request("AppReqGetUserAuthSetting", pageSize, timeout, sendString)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", retString)
                m_Response = retString
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                    ' A reply that SetPublicUser cannot apply is logged as a failure, and the load
                    ' goes on as for any ack.
                    bRet = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetPublicUser(retString, m_MessageNamespace,
                                     m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    log("GetPublicUserAuthSetting", bRet)
                Else

                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If

                bRet = True
            Catch ex As Exception
                ' An exception from the request or from SetPublicUser lands here and turns the
                ' result to False.
                log("GetPublicUserAuthSetting", False)
                bRet = False
            End Try

            Return bRet
        End Function


        ''' <summary>
        ''' Bulk read of stored authentication data for all users using
        ''' AppReqGetPackageUserAuthData, selecting biometric or card data depending on what the
        ''' auth device supports.
        ''' </summary>
        Public Function GetPackageUserAuthData() As Boolean
            ' With Option Strict Off, Return 1 converts to True, so a device lacking user or
            ' auth-device support counts as a successful read.
            If isSupportUser() = False Then
                Return 1
            End If
            If isSupportAuthDevice() = False Then
                Return 1
            End If

            Dim bRet As Boolean
            Dim kuri As String = ""
            Dim kuri1 As String = ""
            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000
            Dim iDetailPageSize As Integer = 100
            Dim sCardType As String = ""
            Dim sBioAuthType As String = ""
            Dim sBioDeviceType As String = ""
            Dim bAll As Boolean = False
            Dim i As Integer = 0
            Dim iCount As Integer

            Dim sendString As String
            Dim retString As String

            Try
                ' Biometric support is tested first, so a device supporting both methods reads
                ' only biometric data; GetBioAuthType is always given index 0 here.
                If isSupportAuthDeviceBiometric() Then
                    kuri = "BiometricAuth"
                    sBioAuthType = GetBioAuthType(i)
                    sBioDeviceType = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", sBioAuthType)
                ElseIf isSupportAuthDeviceCard() Then
                    kuri = "CardAuth"
                    sCardType = getCardType()
                    kuri1 = String.Format("<CardType>{0}</CardType>", sCardType)

                    ' An empty card type means there is nothing to ask for, so the method returns
                    ' True without sending any request.
                    If sCardType = String.Empty Then
                        Return True
                    End If
                Else
                    ' A device whose auth device is neither biometric nor card returns False
                    ' before any request.
                    Return False
                End If

                ' Offsets follow the same formula as GetTrackCounter, (iPage - 1) * 100 + 1, with
                ' at most 10 pages, so at most 1000 users' data are fetched.
                For iPage As Integer = 1 To 10
                    If kuri.Equals("") Then
                    Else
                        Try
                            ' Only one of the two trailing fragments is non-empty: CardType for
                            ' card devices, BiometricAuthDeviceType for biometric devices.
                            sendString = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}</AppReqGetPackageUserAuthData>",
                                                    m_AuthKey, (iPage - 1) * iDetailPageSize + 1, iDetailPageSize, kuri, kuri1, sBioDeviceType)
                            myLogger.XmlLog("GetPackageUserAuthData_In", sendString)
                            retString = m_Req.Request("AppReqGetPackageUserAuthData", pageSize, timeout, sendString)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", retString)
                            m_Response = retString
                            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                                log("GetUserAuthData", True, iPage)
                                ' SetUserPackageAuthDataList merges the page into UserCollection
                                ' and returns the count used to decide whether another page is
                                ' needed.
                                iCount = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetUserPackageAuthDataList(kuri, sCardType, retString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, sBioAuthType)

                                ' bAll stays False throughout this method, so paging goes on only
                                ' while a page yields at least 100 entries; a shorter page ends
                                ' the loop and the method returns True.
                                If bAll OrElse iCount >= iDetailPageSize Then
                                Else
                                    Exit For
                                End If
                            Else
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, iPage)
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception on a page logs that page number and returns False; data
                            ' merged from earlier pages stays in UserCollection.
                            log("GetUserAuthData", False, iPage)
                            Return False
                        Finally
                        End Try
                    End If
                Next

                Return True
            Catch ex2 As Exception

                ' The outer handler covers exceptions from the capability probes and type lookups,
                ' and returns False without logging.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Card-only bulk read using getCardType2; the initial "Felica" value is replaced whenever
        ''' card auth is supported, and a device without card auth returns True at once.
        ''' </summary>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            If isSupportUser() = False Then
                Return 1
            End If
            If isSupportAuthDevice() = False Then
                Return 1
            End If

            Dim bRet As Boolean

            Dim kuri As String
            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000
            Dim iDetailPageSize As Integer = 100
            Dim sCardType As String = "Felica"
            Dim bAll As Boolean = False
            Dim i As Integer = 0
            Dim iCount As Integer

            Dim sendString As String
            Dim retString As String

            Try
                If isSupportAuthDeviceCard() Then
                    kuri = "CardAuth"
                    sCardType = getCardType2()
                Else
                    Return True
                End If

                For iPage As Integer = 1 To 10
                    ' When getCardType2 yields an empty string, every pass skips the request and
                    ' the method returns True after ten empty passes without contacting the
                    ' device.
                    If kuri.Equals("CardAuth") AndAlso sCardType.Length > 0 Then
                        Try
                            sendString = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>",
                                                    m_AuthKey, (iPage - 1) * iDetailPageSize + 1, iDetailPageSize, kuri, sCardType)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", sendString)
                            retString = m_Req.Request("AppReqGetPackageUserAuthData", pageSize, timeout, sendString)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", retString)
                            m_Response = retString
                            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                                log("GetUserAuthData", True, iPage)
                                ' The biometric type argument is an empty string because this path
                                ' only ever reads CardAuth data.
                                iCount = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetUserPackageAuthDataList(kuri, sCardType, retString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")

                                If bAll OrElse iCount >= iDetailPageSize Then
                                Else
                                    Exit For
                                End If
                            Else
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, iPage)
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False, iPage)
                            Return False
                        Finally
                        End Try
                    End If
                Next
                Return True
            Catch ex2 As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Chooses the read path: a PKI-mode device returns True (the 1 converts) and reads
        ''' nothing; otherwise the bulk package request is used when the device lists it in
        ''' m_SupportApiList, and the per-user GetUserAuthData otherwise.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean
            If IsPKIModeDev() = True Then
                Return 1
            Else
                If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                    Return GetPackageUserAuthData()
                Else
                    Return GetUserAuthData()
                End If
            End If
        End Function

        ''' <summary>
        ''' Same choice as GetUserAuthDataSelect, routed to the card-type-2 variants of the bulk and
        ''' per-user reads.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            If IsPKIModeDev() = True Then
                Return 1
            Else
                If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                    Return GetPackageUserAuthDataForCardType2()
                Else
                    Return GetUserAuthDataForCardType2()
                End If
            End If
        End Function

        ''' <summary>
        ''' Per-user read: sends one AppReqGetUserAuthData for each user already in UserCollection
        ''' whose settings mark stored biometric or card data, receiving the data through a
        ''' temporary attachment file.
        ''' </summary>
        Public Function GetUserAuthData() As Boolean
            If isSupportUser() = False Then
                Return 1
            End If
            If isSupportAuthDevice() = False Then
                Return 1
            End If

            Dim bRet As Boolean
            Dim cardType As String = getCardType()
            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000
            Dim iDetailPageSize As Integer = 100
            Dim i As Integer
            Dim tmpAttachmentPath As String = ""

            Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo
            Dim sendString As String
            Dim retString As String
            Dim kuri As String
            Dim streamMode As Boolean = False

            Try

                For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    oUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)
                    kuri = ""
                    ' Calling Equals on the literal means a Nothing property compares as False
                    ' instead of throwing; biometric data is checked first, so a user with both
                    ' kinds marked "Exist" is read as BiometricAuth.
                    If "Exist".Equals(oUserInfo.AuthUserSetting.BiometricAuthData) Then
                        kuri = "BiometricAuth"
                    ElseIf "Exist".Equals(oUserInfo.AuthUserSetting.CardAuthData) Then
                        kuri = "CardAuth"
                    Else
                    End If

                    ' Users with neither kind of data marked are skipped without a request.
                    If kuri.Equals("") Then
                    Else
                        Try
                            ' The file name joins AuthNo and a random number, for example AuthNo
                            ' 12 and draw 345 give authtemp_12_345.bin, so repeated reads for one
                            ' user are unlikely to reuse a name; any file already at that path is
                            ' deleted first.
                            tmpAttachmentPath = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", oUserInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                            If File.Exists(tmpAttachmentPath) Then
                                File.Delete(tmpAttachmentPath)
                            End If

                            sendString = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>",
                                                    m_AuthKey, oUserInfo.AuthUserSetting.AuthNo, kuri)
                            myLogger.XmlLog("GetUserAuthData_In", sendString)
                            ' The attachment path and streamMode False go to Request, and the same
                            ' path is then handed to SetAuthData together with the reply.
                            retString = m_Req.Request("AppReqGetUserAuthData", pageSize, timeout, sendString, tmpAttachmentPath, streamMode)
                            myLogger.XmlLog("GetUserAuthData_Out", retString)
                            m_Response = retString
                            myLogger.log(tmpAttachmentPath, "GetUserAuthData_AttachmentFile", "")

                            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                                log("GetUserAuthData", True, oUserInfo.AuthUserSetting.AuthNo)
                                '-------------------------------------
                                'get authdata
                                '-------------------------------------
                                DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAuthData(retString, m_MessageNamespace, tmpAttachmentPath, oUserInfo)


                                '-------------------------------------
                                'end process  authdata
                                '-------------------------------------
                            Else
                                ' A non-ack for one user aborts the whole method with False; the
                                ' Finally block below still removes that user's temporary file.
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception for one user is only logged and the loop continues with
                            ' the next user, so the method can still return True when some users'
                            ' data were not read.
                            log("GetUserAuthData", False)
                        Finally
                            ' Finally runs on every exit from the inner Try, including the Return
                            ' False above, so each user's temporary file is removed whatever the
                            ' outcome.
                            If File.Exists(tmpAttachmentPath) Then
                                File.Delete(tmpAttachmentPath)
                            End If

                        End Try
                    End If

                Next

                Return True
            Catch ex As Exception
                log("GetUserAuthData", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Card-type-2 variant of the per-user read: only users whose chosen method is CardAuth are
        ''' read, so a user with both biometric and card data marked is skipped, and nothing is read
        ''' when getCardType2 returns an empty string.
        ''' </summary>
        Public Function GetUserAuthDataForCardType2() As Boolean
            If isSupportUser() = False Then
                Return 1
            End If
            If isSupportAuthDevice() = False Then
                Return 1
            End If

            Dim bRet As Boolean
            Dim cardType As String = getCardType2()
            Dim pageSize As Integer = 0
            Dim timeout As Integer = 1000
            Dim iDetailPageSize As Integer = 100
            Dim i As Integer
            Dim tmpAttachmentPath As String = ""

            Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo
            Dim sendString As String
            Dim retString As String
            Dim kuri As String
            Dim streamMode As Boolean = False

            Try

                For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    oUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)
                    kuri = ""
                    If "Exist".Equals(oUserInfo.AuthUserSetting.BiometricAuthData) Then
                        kuri = "BiometricAuth"
                    ElseIf "Exist".Equals(oUserInfo.AuthUserSetting.CardAuthData) Then
                        kuri = "CardAuth"
                    Else
                    End If

                    ' cardType only gates the request; it is not part of the message, which names
                    ' the method but no card type.
                    If kuri.Equals("CardAuth") AndAlso cardType.Length > 0 Then
                        Try
                            tmpAttachmentPath = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", oUserInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                            If File.Exists(tmpAttachmentPath) Then
                                File.Delete(tmpAttachmentPath)
                            End If

                            sendString = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>",
                                                    m_AuthKey, oUserInfo.AuthUserSetting.AuthNo, kuri)
                            myLogger.XmlLog("GetUserAuthData_In", sendString)
                            retString = m_Req.Request("AppReqGetUserAuthData", pageSize, timeout, sendString, tmpAttachmentPath, streamMode)
                            myLogger.XmlLog("GetUserAuthData_Out", retString)
                            m_Response = retString
                            myLogger.log(tmpAttachmentPath, "GetUserAuthData_AttachmentFile", "")

                            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                                log("GetUserAuthData", True, oUserInfo.AuthUserSetting.AuthNo)
                                '-------------------------------------
                                'get authdata
                                '-------------------------------------
                                DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAuthData(retString, m_MessageNamespace, tmpAttachmentPath, oUserInfo)


                                '-------------------------------------
                                'end process  authdata
                                '-------------------------------------
                            Else
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False)
                        Finally
                            If File.Exists(tmpAttachmentPath) Then
                                File.Delete(tmpAttachmentPath)
                            End If

                        End Try
                    End If
                Next

                Return True
            Catch ex As Exception
                log("GetUserAuthData", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the auth settings of every user in the given collection whose EditFlag is not
        ''' Registered, one AppReqSetUserAuthSetting per user, with automatic creation off and
        ''' overwrite on.
        ''' </summary>
        Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthMode) As Boolean
            If isSupportUser() = False Then
                Return True
            End If

            ' Nothing or an empty collection is treated as nothing to do and returns True.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim bRet As Boolean

            Dim iCount As Integer = 0
            Dim timeout As Integer = 1000
            Dim bCreateAuto As Boolean = False
            Dim bOverWrite As Boolean = True
            Dim iCreateCount As Integer = 0

            Try

                For iCount = 0 To _UserInfoCollection.Count - 1
                    Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(iCount)
                    ' Entries already flagged Registered are skipped, so only new or edited users
                    ' are sent.
                    If oUserInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        Continue For
                    End If

                    '-----------------------------------------------------
                    'set authuserinfo
                    '-----------------------------------------------------
                    Dim xmlString As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetAuthUserSettingMessage(
                                                            oUserInfo.AuthUserSetting,
                                                            m_MessageNamespace,
                                                            isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                    ' GetAuthUserSettingMessage builds the user XML from the track support flag
                    ' and from whether _AuthMode deletes passwords; Boolean.ToString gives "True"
                    ' or "False", lowered here to the XML forms "true" and "false".
                    Dim sendString As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>",
                                            m_AuthKey,
                                            bCreateAuto.ToString.ToLower(),
                                            bOverWrite.ToString.ToLower(),
                                            m_LockKey, xmlString)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", sendString)
                    Dim retString As String = m_Req.Request("AppReqSetUserAuthSetting", iCount, timeout, sendString)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", retString)
                    m_Response = retString
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                        iCreateCount += 1
                        log("RegistUserAuthSetting", True, oUserInfo.AuthUserSetting.UserName)
                    Else
                        Dim faultString As String = ""
                        ' Fault parsing sits in its own Try so that a reply whose fault detail
                        ' cannot be read still reaches the log and the Return False, instead of
                        ' jumping to the outer handler.
                        Try
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(retString, m_MessageNamespace)
                            GetOpenApiError()
                            faultString = m_Fault.detail.Result.ErrorDetails
                        Catch ex As Exception
                        End Try

                        log("RegistUserAuthSetting", False, oUserInfo.AuthUserSetting.UserName)
                        ' The first rejected user stops the loop; users written before it remain
                        ' written on the device.
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Exceptions from building messages or sending requests return False without a log
                ' entry.
                Return False
            End Try
        End Function
    End Class
End Namespace
