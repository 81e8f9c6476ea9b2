' Reads user-authentication data from a device and writes user settings back to it, by building
' XML request strings, sending them through m_Req.Request and checking each reply with
' CMessageUtility.IsAck. The paged reads fetch device lists in blocks of 100 entries, at most ten
' blocks, and merge each block into m_targetDevice.DeviceDataB02.Authentication as it arrives. The
' per-user reads instead send one request per user and receive the data through a temporary file.
' GetUserAuthDataSelect and its card-type-2 twin use the paged package request when
' m_SupportApiList lists it, and otherwise fall back to the per-user request. Each request stores
' its raw reply in m_Response, and a refused reply leads to m_Fault being parsed and
' GetOpenApiError being called before False is returned.
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.DeviceOperation.PanelOperation
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter


Namespace SdkLibV515s.ComSequence



    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Loads the counter values for private tracks into the existing TrackCollection. It pages
        ''' through the device list and matches each returned counter to a track already held in
        ''' memory. Returns True when the feature is off or every page was acknowledged, and False
        ''' on the first refused reply or on any exception.
        ''' </summary>
        Public Function GetTrackCounter() As Boolean
            ' When track support is off, no request is sent and success is reported, so callers
            ' can run this step unconditionally.
            If Me.isSupportTrack = 0 Then
                Return True
            End If

            Dim ret As Boolean
            Dim TrackCollectionMap As Hashtable
            Dim loadedTrackCount As Integer
            Dim i As Integer
            Dim start As Integer = 0
            Dim length As Integer
            Dim loopCount As Integer
            ' length is passed to m_Req.Request unchanged on every call, while loopCount is the
            ' page size written into the XML and also the threshold that ends paging.
            length = 1000
            loopCount = 100
            ' Maps each TrackID to its position in TrackCollection, so
            ' CMessageUtility.SetTrackCounter can find the track for a returned counter without
            ' searching. If two tracks share an ID, the later index replaces the earlier one in
            ' the Hashtable.
            TrackCollectionMap = New Hashtable

            Try

                For i = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    TrackCollectionMap(Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection(i).TrackSetting.TrackID) = i
                Next

                Dim j As Integer
                ' Ten pages of loopCount entries each, so at most 1000 track counters are
                ' requested. After a full tenth page the loop simply ends and the method returns
                ' True.
                For j = 1 To 10 Step 1
                    ' The Start offset is 1-based: j = 1 asks for entries 1 to 100, j = 2 for 101
                    ' to 200, and j = 10 for 901 to 1000.
                    Dim strCounterRequestMessage As String = String.Format("<AppReqGetTrackCounterInfo>" + _
                                                                                   "<OperatorInfo>" + _
                                                                                     "<AuthKey>{0}</AuthKey>" + _
                                                                                   "</OperatorInfo>" + _
                                                                                   "<TrackCounterListCondition>" + _
                                                                                     "<TrackType>Private</TrackType>" + _
                                                                                     "<ObtainCondition>" + _
                                                                                       "<Type>OffsetList</Type>" + _
                                                                                       "<OffsetRange>" + _
                                                                                         "<Start>{1}</Start>" + _
                                                                                         "<Length>{2}</Length>" + _
                                                                                       "</OffsetRange>" + _
                                                                                     "</ObtainCondition>" + _
                                                                                   "</TrackCounterListCondition>" + _
                                                                                 "</AppReqGetTrackCounterInfo>", m_AuthKey, ((j - 1) * loopCount + 1), loopCount)
                    Me.myLogger.XmlLog("GetTrackCounter_In", strCounterRequestMessage)
                    ' The start and length locals stay at 0 and 1000 for every page; only the XML
                    ' body changes between iterations.
                    Dim strCounterResponse As String = m_Req.Request("AppReqGetTrackCounterInfo", start, length, strCounterRequestMessage)
                    myLogger.XmlLog("GetTrackCounter_Out", strCounterResponse)
                    ' m_Response always holds the most recent raw reply, so after a failure it is
                    ' the reply that caused it.
                    m_Response = strCounterResponse

                    If CMessageUtility.IsAck(strCounterResponse, m_MessageNamespace) = True Then
                        ' Counters from this page are written into TrackCollection at once, so
                        ' pages already merged stay applied even if a later page fails. The return
                        ' value is the number of entries this page loaded.
                        loadedTrackCount = CMessageUtility.SetTrackCounter(strCounterResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection, TrackCollectionMap)
                        log("GetTrackCounter", True)
                        ' A page with fewer than 100 entries means the list is exhausted. For
                        ' example, with 250 tracks the third page returns 50 and paging stops
                        ' after three requests.
                        If loadedTrackCount < loopCount Then
                            Exit For
                        End If
                    Else
                        ' On a refused reply the fault is parsed first, so GetOpenApiError can
                        ' read m_Fault. LastError is then set to the counter-specific code; the
                        ' exception path below does not set it.
                        m_Fault = CMessageUtility.GetFault(strCounterResponse, m_MessageNamespace)
                        GetOpenApiError()
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetTrackCounter", False)
                        Return False
                    End If
                Next

                ' Reached after a short page or after all ten pages were acknowledged.
                Return True
            Catch ex As Exception
                ' Any exception, including one thrown while merging a page, ends the read with
                ' False and leaves earlier pages merged.
                log("GetTrackCounter", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the single public-user entry from the device and stores it in
        ''' Authentication.AuthSetting. The result depends only on whether the reply is an ack.
        ''' </summary>
        Public Function GetPublicUserAuthSetting() As Boolean
            ' With public-user support off, nothing is requested and True is returned.
            If Me.isSupportPublicUser = 0 Then
                Return True
            End If

            Dim ret As Boolean

            Try
                Dim start As Integer = 0
                Dim length As Integer
                ' The request body below fixes Start at 1 and Length at 1, so only the first
                ' public user is asked for, with the backup flag and a backup password element
                ' included.
                length = 1000

                ' AuthUserSettingの取得要求を作成
                Dim strSettingRequestMessage As String = String.Format("<AppReqGetUserAuthSetting>" + _
                                                                             "<OperatorInfo>" + _
                                                                               "<AuthKey>{0}</AuthKey>" + _
                                                                             "</OperatorInfo>" + _
                                                                             "<UserListCondition>" + _
                                                                               "<UserType>Public</UserType>" + _
                                                                               "<ObtainCondition>" + _
                                                                                 "<Type>OffsetList</Type>" + _
                                                                                 "<OffsetRange>" + _
                                                                                   "<Start>1</Start>" + _
                                                                                   "<Length>1</Length>" + _
                                                                                 "</OffsetRange>" + _
                                                                               "</ObtainCondition>" + _
                                                                               "<BackUp>true</BackUp>" + _
                                                                               "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" + _
                                                                             "</UserListCondition>" + _
                                                                           "</AppReqGetUserAuthSetting>", Me.m_AuthKey)
                ' The request is logged before sending and the reply after it, giving an In/Out
                ' pair under the same method tag.
                Me.myLogger.XmlLog("GetPublicUserAuthSetting_In", strSettingRequestMessage)
                ' AuthUserSettingの取得要求を送信
                Dim strSettingResponse As String = m_Req.Request("AppReqGetUserAuthSetting", start, length, strSettingRequestMessage)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", strSettingResponse)
                m_Response = strSettingResponse

                ' An ack covers both full and partial success, and in both cases the reply is
                ' parsed into AuthSetting.
                If CMessageUtility.IsAck(strSettingResponse, m_MessageNamespace) = True Then
                    ' OKまたはOK_PARTの場合

                    ret = CMessageUtility.SetPublicUser(strSettingResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

                    log("GetPublicUserAuthSetting", True)

                Else
                    ' NGの場合
                    m_Fault = CMessageUtility.GetFault(strSettingResponse, m_MessageNamespace)
                    ' GetOpenApiError runs after m_Fault has been set from this reply.
                    GetOpenApiError()
                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If


                ' True is returned after any acknowledged reply, whatever
                ' CMessageUtility.SetPublicUser returned.
                Return True
            Catch ex As Exception
                ' Exceptions from building, sending or parsing all end as False after logging.
                log("GetPublicUserAuthSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Reads the authentication data of all users in bulk pages, either biometric or card data,
        ''' and adds each page to UserCollection. Used by GetUserAuthDataSelect when the device
        ''' lists the package request.
        ''' </summary>
        Public Function GetPackageUserAuthData() As Boolean
            ' Both user support and authentication-device support must be on; if either is off the
            ' read is skipped with True.
            If Me.isSupportUser = 0 Then
                Return True
            End If
            If Me.isSupportAuthDevice = 0 Then
                Return True
            End If

            Dim cardType As String = ""
            Dim deviceMemberAuth As String
            Dim cardTypeTag As String = ""
            Dim bioAuthType As String
            Dim cardAuthDeviceTag As String
            Dim requestGetUserAuthData As String
            Dim responseGetUserAuthData As String
            Dim loadedUserCount As Integer
            Dim length As Integer
            Dim loopCount As Integer
            Dim start As Integer = 0
            Dim index As Integer = 0

            ' Same paging as GetTrackCounter: 100 entries per page, at most ten pages.
            length = 1000
            loopCount = 100
            bioAuthType = ""
            cardAuthDeviceTag = ""

            Try

                ' Biometric takes precedence: when the device supports both, only biometric data
                ' is read. cardTypeTag then stays empty, so the request carries no CardType
                ' element.
                If Me.isSupportAuthDeviceBiometric Then
                    deviceMemberAuth = "BiometricAuth"
                    ' index is 0 here, so the biometric device type is taken for index 0. It goes
                    ' both into the request tag and into SetUserPackageAuthDataList.
                    bioAuthType = GetBioAuthType(index)
                    cardAuthDeviceTag = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", bioAuthType)

                ElseIf Me.isSupportAuthDeviceCard Then
                    deviceMemberAuth = "CardAuth"
                    ' For card devices the request carries a CardType element and no biometric
                    ' device tag.
                    cardType = getCardType()
                    cardTypeTag = String.Format("<CardType>{0}</CardType>", cardType)
                    ' If no card type is known, there is nothing to ask for, so the read is
                    ' skipped and treated as success.
                    If cardType = String.Empty Then
                        Return True
                    End If
                Else
                    ' A device with authentication support but neither biometric nor card support
                    ' makes the read fail without sending anything.
                    Return False
                End If

                '端末から所有する全てのAuthUserSettingリストを読み込む

                For j As Integer = 1 To 10 Step 1

                    If deviceMemberAuth.Equals("") Then
                        Continue For
                    End If

                    Try

                        '端末から所有する全てのAuthUserData読込
                        requestGetUserAuthData = String.Format("<AppReqGetPackageUserAuthData>" + _
                                                              "<OperatorInfo>" + _
                                                                "<AuthKey>{0}</AuthKey>" + _
                                                              "</OperatorInfo>" + _
                                                              "<ObtainCondition>" + _
                                                                "<Type>OffsetList</Type>" + _
                                                                "<OffsetRange>" + _
                                                                  "<Start>{1}</Start>" + _
                                                                  "<Length>{2}</Length>" + _
                                                                "</OffsetRange>" + _
                                                              "</ObtainCondition>" + _
                                                              "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + _
                                                              "{4}" + _
                                                              "{5}" + _
                                                            "</AppReqGetPackageUserAuthData>", _
                                                            m_AuthKey, ((j - 1) * loopCount + 1), loopCount, deviceMemberAuth, cardTypeTag, cardAuthDeviceTag)

                        ' Of the two optional tags, only one is non-empty. A biometric read fills
                        ' slot {5} and leaves {4} empty; a card read fills {4} and leaves {5}
                        ' empty.
                        myLogger.XmlLog("GetPackageUserAuthData_In", requestGetUserAuthData)

                        ' Every page is sent as the same request name with only the Start offset
                        ' changing.
                        responseGetUserAuthData = Me.m_Req.Request("AppReqGetPackageUserAuthData", start, length, requestGetUserAuthData)
                        myLogger.XmlLog("GetPackageUserAuthData_Out", responseGetUserAuthData)
                        Me.m_Response = responseGetUserAuthData

                        If CMessageUtility.IsAck(responseGetUserAuthData, m_MessageNamespace) Then

                            ' The page number j is logged rather than a user identifier.
                            log("GetUserAuthData", True, j)

                            '負荷が大きくならないよう要求ファイル毎に取得情報を都度登録する
                            loadedUserCount = CMessageUtility.SetUserPackageAuthDataList(deviceMemberAuth, cardType, responseGetUserAuthData, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, bioAuthType)

                            ' A page with fewer than 100 users ends the read. For example, 100
                            ' users take two requests: a full first page, then an empty second
                            ' page.
                            If loadedUserCount < loopCount Then
                                Exit For
                            End If

                        Else

                            ' A refused page stops the whole read; pages already added to
                            ' UserCollection are kept.
                            m_Fault = CMessageUtility.GetFault(responseGetUserAuthData, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False, j)
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception in any page stops the read immediately with False; it is
                        ' not retried or skipped.
                        log("GetUserAuthData", False, j)
                        Return False
                    Finally

                    End Try
                Next

                ' Reached after a short page or after all ten pages were acknowledged.
                Return True

            Catch ex As Exception
                ' Only exceptions from the type selection above reach here, and they are not
                ' logged.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Card-only variant of the package read, using the type from getCardType2 instead of
        ''' getCardType and passing an empty biometric type when storing results.
        ''' </summary>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            If Me.isSupportUser = 0 Then
                Return True
            End If
            If Me.isSupportAuthDevice = 0 Then
                Return True
            End If

            Dim deviceMemberAuth As String
            ' This initial value is replaced by getCardType2 whenever card support is on.
            Dim cardType As String = "Felica"
            Dim strRequestMsg As String
            Dim strResponse As String
            Dim loadedUserCount As Integer
            Dim length As Integer
            Dim loopCount As Integer
            Dim start As Integer = 0
            Dim index As Integer = 0

            length = 1000
            loopCount = 100

            Try

                ' Unlike the other package read, a device without card support is treated as
                ' success here, not failure.
                If Me.isSupportAuthDeviceCard() Then
                    deviceMemberAuth = "CardAuth"
                    cardType = getCardType2()
                Else
                    Return True
                End If

                '端末から所有する全てのAuthUserSettingリストを読み込む

                For j As Integer = 1 To 10 Step 1

                    ' With an empty card type, all ten iterations skip the request and the method
                    ' returns True without contacting the device.
                    If deviceMemberAuth.Equals("CardAuth") AndAlso cardType.Length > 0 Then

                        Try

                            '端末から所有する全てのAuthUserData読込
                            strRequestMsg = String.Format("<AppReqGetPackageUserAuthData>" + _
                                                          "<OperatorInfo>" + _
                                                            "<AuthKey>{0}</AuthKey>" + _
                                                          "</OperatorInfo>" + _
                                                          "<ObtainCondition>" + _
                                                            "<Type>OffsetList</Type>" + _
                                                            "<OffsetRange>" + _
                                                              "<Start>{1}</Start>" + _
                                                              "<Length>{2}</Length>" + _
                                                            "</OffsetRange>" + _
                                                          "</ObtainCondition>" + _
                                                          "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + _
                                                          "<CardType>{4}</CardType>" + _
                                                        "</AppReqGetPackageUserAuthData>", _
                                                        m_AuthKey, ((j - 1) * loopCount + 1), loopCount, deviceMemberAuth, cardType)

                            ' Logged under its own tag, though results are logged as
                            ' GetUserAuthData like the other read.
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", strRequestMsg)

                            strResponse = Me.m_Req.Request("AppReqGetPackageUserAuthData", start, length, strRequestMsg)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", strResponse)
                            Me.m_Response = strResponse

                            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then

                                log("GetUserAuthData", True, j)

                                '負荷が大きくならないよう要求ファイル毎に取得情報を都度登録する
                                loadedUserCount = CMessageUtility.SetUserPackageAuthDataList(deviceMemberAuth, cardType, strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")

                                ' Same short-page rule: fewer than 100 users ends the read.
                                If loadedUserCount < loopCount Then
                                    Exit For
                                End If

                            Else

                                ' A refused page ends the read with False, leaving earlier pages
                                ' in UserCollection.
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, j)
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception in any page ends the whole read.
                            log("GetUserAuthData", False, j)
                            Return False
                        Finally

                        End Try
                    End If
                Next

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Chooses the bulk read when the device lists AppReqGetPackageUserAuthData among its
        ''' supported APIs; otherwise one request is sent per user already in UserCollection.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return GetPackageUserAuthData()
            Else
                Return GetUserAuthData()
            End If
        End Function

        ''' <summary>
        ''' Same choice as GetUserAuthDataSelect, limited to the card-type-2 path.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return GetPackageUserAuthDataForCardType2()
            Else
                Return GetUserAuthDataForCardType2()
            End If
        End Function

        ''' <summary>
        ''' Reads authentication data one user at a time, for users already loaded into
        ''' UserCollection. The data for each user comes back as an attachment written to a
        ''' temporary file, which is parsed and then removed.
        ''' </summary>
        Public Function GetUserAuthData() As Boolean
            ' Both user and authentication-device support are required; otherwise nothing is read
            ' and True is returned.
            If Me.isSupportUser = 0 Then
                Return True
            End If
            If Me.isSupportAuthDevice = 0 Then
                Return True
            End If

            Dim cardType As String
            Dim deviceMemberAuth As String

            cardType = getCardType()

            Dim start As Integer
            Dim length As Integer
            Dim loopCount As Integer
            start = 0
            length = 1000
            loopCount = 100

            Dim strFileName As String = ""

            Dim renban As String

            Dim userInfo As CUserInfo

            Dim bender As Boolean
            bender = False

            Try

                ' Users must already be in UserCollection; an empty collection sends no requests
                ' and returns True.
                For i As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    userInfo = Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection(i)

                    deviceMemberAuth = ""
                    ' Biometric data is read in preference to card data when a user has both, so
                    ' one request per user is enough.
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        deviceMemberAuth = "BiometricAuth"
                    ElseIf "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                        deviceMemberAuth = "CardAuth"
                    End If

                    ' Users with neither kind of data are skipped without a request.
                    If deviceMemberAuth.Equals("") Then
                        Continue For
                    End If

                    Try

                        ' The file name combines the user's AuthNo with a random number from
                        ' m_rnd. For example, AuthNo 12 and random value 34567 give
                        ' authtemp_12_34567.bin in m_DataFolder.
                        strFileName = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next)
                        ' A file left over with the same name is removed first, so parsing never
                        ' reads stale data.
                        If System.IO.File.Exists(strFileName) = True Then
                            System.IO.File.Delete(strFileName)
                        End If


                        '端末から所有する全てのAuthUserData読込
                        renban = String.Format("<AppReqGetUserAuthData>" + _
                                                              "<OperatorInfo>" + _
                                                                "<AuthKey>{0}</AuthKey>" + _
                                                              "</OperatorInfo>" + _
                                                              "<AuthNo>{1}</AuthNo>" + _
                                                              "<DeviceAuthMethod>{2}</DeviceAuthMethod>" + _
                                                            "</AppReqGetUserAuthData>", _
                                                            m_AuthKey, userInfo.AuthUserSetting.AuthNo, deviceMemberAuth)
                        myLogger.XmlLog("GetUserAuthData_In", renban)
                        ' The extra arguments give Request the temporary file path for this user;
                        ' bender is always False here.
                        Dim response As String = Me.m_Req.Request("AppReqGetUserAuthData", start, length, renban, strFileName, bender)
                        myLogger.XmlLog("GetUserAuthData_Out", response)
                        Me.m_Response = response
                        ' Logs the attachment path for this user next to the XML In/Out pair.
                        myLogger.log(strFileName, "GetUserAuthData_AttachmentFile", "")

                        ' On an ack, CMessageUtility.SetAuthData parses the reply together with
                        ' the temporary file into this user's CUserInfo.
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                            log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)

                            '負荷が大きくならないよう要求ファイル毎に取得情報を都度登録する
                            CMessageUtility.SetAuthData(response, m_MessageNamespace, strFileName, userInfo)

                        Else

                            ' A refused reply for any user stops the read with False. Users
                            ' processed earlier keep their data, and Finally still deletes the
                            ' file.
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False)
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception for one user is logged, and the loop moves on to the next
                        ' user instead of failing the whole read.
                        log("GetUserAuthData", False)
                    Finally
                        ' Runs on success, on exception and on the early Return False, so no
                        ' temporary file outlives its request.
                        If System.IO.File.Exists(strFileName) = True Then
                            System.IO.File.Delete(strFileName)
                        End If

                    End Try
                Next

                ' Reached when no reply was refused, even if some users failed with exceptions.
                Return True

            Catch ex As Exception
                ' Only exceptions outside the per-user block, such as reading UserCollection, end
                ' here with False.
                log("GetUserAuthData", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Card-only variant of the per-user read. It uses the same temporary-file handling and
        ''' sends requests only for users whose data is read as card data.
        ''' </summary>
        Public Function GetUserAuthDataForCardType2() As Boolean
            If Me.isSupportUser = 0 Then
                Return True
            End If
            If Me.isSupportAuthDevice = 0 Then
                Return True
            End If

            Dim cardType As String
            Dim deviceMemberAuth As String

            ' An empty card type from getCardType2 makes every user fail the check below, so the
            ' method returns True without requests.
            cardType = getCardType2()

            Dim start As Integer
            Dim length As Integer
            Dim loopCount As Integer
            start = 0
            length = 1000
            loopCount = 100

            Dim strFileName As String = ""

            Dim renban As String

            Dim userInfo As CUserInfo

            Dim bender As Boolean
            bender = False

            Try

                For i As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    userInfo = Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection(i)

                    deviceMemberAuth = ""
                    ' Because biometric data takes precedence, a user with both biometric and card
                    ' data gets BiometricAuth and is skipped by this card-only read.
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        deviceMemberAuth = "BiometricAuth"
                    ElseIf "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                        deviceMemberAuth = "CardAuth"
                    End If

                    ' The card type only decides whether a request is made; it is not placed in
                    ' the request body.
                    If deviceMemberAuth.Equals("CardAuth") AndAlso cardType.Length > 0 Then

                        Try

                            ' Same naming as the other per-user read: AuthNo plus a random number,
                            ' inside m_DataFolder.
                            strFileName = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next)
                            If System.IO.File.Exists(strFileName) = True Then
                                System.IO.File.Delete(strFileName)
                            End If


                            '端末から所有する全てのAuthUserData読込
                            renban = String.Format("<AppReqGetUserAuthData>" + _
                                                                  "<OperatorInfo>" + _
                                                                    "<AuthKey>{0}</AuthKey>" + _
                                                                  "</OperatorInfo>" + _
                                                                  "<AuthNo>{1}</AuthNo>" + _
                                                                  "<DeviceAuthMethod>{2}</DeviceAuthMethod>" + _
                                                                "</AppReqGetUserAuthData>", _
                                                                m_AuthKey, userInfo.AuthUserSetting.AuthNo, deviceMemberAuth)
                            myLogger.XmlLog("GetUserAuthData_In", renban)
                            ' The attachment for this user is received into the temporary file.
                            Dim response As String = Me.m_Req.Request("AppReqGetUserAuthData", start, length, renban, strFileName, bender)
                            myLogger.XmlLog("GetUserAuthData_Out", response)
                            Me.m_Response = response
                            myLogger.log(strFileName, "GetUserAuthData_AttachmentFile", "")

                            ' On an ack, the reply and the temporary file are parsed into this
                            ' user's CUserInfo.
                            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                                log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)

                                '負荷が大きくならないよう要求ファイル毎に取得情報を都度登録する
                                CMessageUtility.SetAuthData(response, m_MessageNamespace, strFileName, userInfo)

                            Else

                                ' A refused reply stops the read with False after the fault is
                                ' recorded; Finally still removes the file.
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception for one user is logged and the loop continues with the
                            ' next user.
                            log("GetUserAuthData", False)
                        Finally
                            ' Deletes the temporary file on every path out of the Try, including
                            ' the early return.
                            If System.IO.File.Exists(strFileName) = True Then
                                System.IO.File.Delete(strFileName)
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
        ''' Sends the setting of each user marked Registered back to the device, overwriting the
        ''' entry under its existing AuthNo. Stops at the first refused reply.
        ''' </summary>
        Public Function WriteUserAuthSettingForUpdate( _
                                ByVal _UserInfoCollection As CUserInfoCollection, _
                                ByVal _AuthMode As CAuthMode _
                  ) As Boolean
            ' Only user support is checked here; authentication-device support is not needed for
            ' writing settings.
            If Me.isSupportUser = 0 Then
                Return True
            End If

            '"2)MFP_D:0180"
            If _UserInfoCollection Is Nothing OrElse _
              _UserInfoCollection.Count = 0 Then
                ' Nothing to write, so no request is sent and the update counts as successful.
                Return True
            End If

            Dim start As Integer = 0
            Dim length As Integer = 1000
            ' Auto stays False and OverWrite stays True for every user, because these users
            ' already have a number on the device.
            Dim SetUserAuthSettingAuto As Boolean = False
            Dim SetUserAuthSettingOverWrite As Boolean = True
            Dim RegisteredCount As Integer = 0

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim userInfo As CUserInfo = _UserInfoCollection.Item(i)
                    ' Users with any other edit flag are passed over without a request.
                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        ' The inner setting XML depends on whether user-auth-with-track is
                        ' supported and on whether _AuthMode calls for deleting the password.
                        Dim SetUserAuthSetting As String = CMessageUtility.GetAuthUserSettingMessage( _
                                                        userInfo.AuthUserSetting, _
                                                        m_MessageNamespace, _
                                                        Me.isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))
                        ' Booleans are lowercased for the XML, so False and True become false and
                        ' true. m_LockKey is placed in the LockKey element.
                        Dim requestSetUserAuthSetting As String = String.Format("<AppReqSetUserAuthSetting>" + _
                                                                                 "<OperatorInfo>" + _
                                                                                 "<AuthKey>{0}</AuthKey>" + _
                                                                                 "</OperatorInfo>" + _
                                                                                 "<CreateCondition>" + _
                                                                                 "<Auto>{1}</Auto>" + _
                                                                                 "<OverWrite>{2}</OverWrite>" + _
                                                                                 "</CreateCondition>" + _
                                                                                 "<LockKey>{3}</LockKey>" + _
                                                                                 "{4}" + _
                                                                                 "</AppReqSetUserAuthSetting>", _
                                                                                 Me.m_AuthKey, _
                                                                                 SetUserAuthSettingAuto.ToString.ToLower, _
                                                                                 SetUserAuthSettingOverWrite.ToString.ToLower, _
                                                                                 Me.m_LockKey, _
                                                                                 SetUserAuthSetting)
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", requestSetUserAuthSetting)
                        Dim responseSetUserAuthSetting As String = m_Req.Request("AppReqSetUserAuthSetting", start, length, requestSetUserAuthSetting)
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", responseSetUserAuthSetting)
                        Me.m_Response = responseSetUserAuthSetting

                        ' Each acknowledged write is counted and logged with the user name rather
                        ' than the AuthNo.
                        If CMessageUtility.IsAck(responseSetUserAuthSetting, m_MessageNamespace) Then
                            RegisteredCount += 1
                            log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                        Else
                            Dim strErrorDetail As String = ""
                            ' Parsing the fault has its own Try, so a malformed reply still
                            ' reaches the logging and the False return below. If parsing throws,
                            ' m_Fault keeps its earlier value.
                            Try
                                m_Fault = CMessageUtility.GetFault(responseSetUserAuthSetting, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If Not (m_Fault Is Nothing) Then
                                strErrorDetail = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                            ' Users written before this one stay written on the device; later
                            ' users are not sent.
                            Return False
                        End If
                    End If
                Next

                ' Reached when every Registered user was acknowledged, or none was marked
                ' Registered.
                Return True

            Catch ex As Exception
                ' Exceptions while building or sending end the update with False, without logging.
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Writes every user in the collection to the device, creating new entries for users
        ''' without a usable AuthNo and overwriting the rest. It raises a progress event per user
        ''' and copies back the AuthNo the device assigns.
        ''' </summary>
        Public Function RegistUserAuthSetting( _
                                ByVal _UserInfoCollection As CUserInfoCollection, _
                                ByVal _AuthMode As CAuthMode _
                  ) As Boolean
            ' Only user support is checked before writing.
            If Me.isSupportUser = 0 Then
                Return True
            End If

            '"2)MFP_D:0180"
            If _UserInfoCollection Is Nothing OrElse _
              _UserInfoCollection.Count = 0 Then
                ' An empty or missing collection sends nothing and counts as success.
                Return True
            End If

            Dim start As Integer = 0
            Dim length As Integer = 1000
            Dim SetUserAuthSettingAuto As Boolean = False
            Dim SetUserAuthSettingOverWrite As Boolean = True
            Dim RegisteredCount As Integer = 0

            'Fix BTS-579
            Dim strUserDataSettingProgressMsg As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            ' Progress text is the resource message, then the 1-based position, then this suffix.
            ' For user index 2 of 10, the suffix part reads 3/10.
            Dim strUserDataSettingProgressMsgTotalCount As String = "/" & _UserInfoCollection.Count
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim userInfo As CUserInfo = _UserInfoCollection.Item(i)
                    ' A user whose AuthNo fails isGoodId is sent with Auto true and OverWrite
                    ' false, and its AuthNo is set to 0 so the device picks the number itself.
                    If isGoodId(userInfo.AuthUserSetting.AuthNo) = False Then
                        SetUserAuthSettingAuto = True
                        SetUserAuthSettingOverWrite = False
                        userInfo.AuthUserSetting.AuthNo = "0"
                    Else
                        ' Both flags are reset for every user, so a new user earlier in the list
                        ' never changes how a later existing user is sent.
                        SetUserAuthSettingAuto = False
                        SetUserAuthSettingOverWrite = True
                    End If

                    'Fix BTS-579
                    RaiseEvent NowExcutingStatus(strUserDataSettingProgressMsg & (i + 1) & strUserDataSettingProgressMsgTotalCount)

                    ' Built after the AuthNo may have been changed to 0, so the message carries
                    ' the value actually sent.
                    Dim SetUserAuthSetting As String = CMessageUtility.GetAuthUserSettingMessage( _
                                                     userInfo.AuthUserSetting, _
                                                     m_MessageNamespace, _
                                                     Me.isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))
                    ' Same request layout as WriteUserAuthSettingForUpdate, differing only in the
                    ' per-user Auto and OverWrite values.
                    Dim requestSetUserAuthSetting As String = String.Format("<AppReqSetUserAuthSetting>" + _
                                                                             "<OperatorInfo>" + _
                                                                             "<AuthKey>{0}</AuthKey>" + _
                                                                             "</OperatorInfo>" + _
                                                                             "<CreateCondition>" + _
                                                                             "<Auto>{1}</Auto>" + _
                                                                             "<OverWrite>{2}</OverWrite>" + _
                                                                             "</CreateCondition>" + _
                                                                             "<LockKey>{3}</LockKey>" + _
                                                                             "{4}" + _
                                                                             "</AppReqSetUserAuthSetting>", _
                                                                             Me.m_AuthKey, _
                                                                             SetUserAuthSettingAuto.ToString.ToLower, _
                                                                             SetUserAuthSettingOverWrite.ToString.ToLower, _
                                                                             Me.m_LockKey, _
                                                                             SetUserAuthSetting)
                    myLogger.XmlLog("RegistUserAuthSetting_In", requestSetUserAuthSetting)
                    ' Sent once per user, in collection order; there is no batching.
                    Dim responseSetUserAuthSetting As String = m_Req.Request("AppReqSetUserAuthSetting", start, length, requestSetUserAuthSetting)
                    myLogger.XmlLog("RegistUserAuthSetting_Out", responseSetUserAuthSetting)
                    Me.m_Response = responseSetUserAuthSetting

                    If CMessageUtility.IsAck(responseSetUserAuthSetting, m_MessageNamespace) Then
                        RegisteredCount += 1
                        ' The AuthNo from the reply replaces the one sent, so a user sent with 0
                        ' ends up holding the number the device assigned.
                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(responseSetUserAuthSetting, m_MessageNamespace)
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        Dim strErrorDetail As String = ""

                        ' Fault parsing is guarded so a malformed reply still leads to logging and
                        ' False.
                        Try
                            m_Fault = CMessageUtility.GetFault(responseSetUserAuthSetting, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        If Not (m_Fault Is Nothing) Then
                            strErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                        ' Stops at the first refused user; users already registered keep their new
                        ' AuthNo both on the device and in the collection.
                        Return False
                    End If
                Next

                ' Reached only when every user in the collection was acknowledged.
                Return True

            Catch ex As Exception
                ' Any exception, including one from the progress event handler, ends registration
                ' with False.
                Return False
            Finally

            End Try

        End Function

    End Class

End Namespace
