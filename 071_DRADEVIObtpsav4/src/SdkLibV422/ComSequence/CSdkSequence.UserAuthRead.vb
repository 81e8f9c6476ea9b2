' Reads user-authentication data from a device and writes user settings back to it. It builds XML
' request messages, sends them through m_Req.Request, and passes the replies to CMessageUtility,
' which merges them into the collections under m_targetDevice.DeviceDataB02.Authentication. Every
' method except the two Select methods first returns True when the device lacks the feature; then,
' for each request, it logs it, sends it, keeps the raw reply in m_Response, and on an ack merges
' the reply or on a fault stores m_Fault, calls GetOpenApiError and returns False. List reads page
' through offsets 100 entries at a time for at most 10 pages and stop at the first page whose
' reported count is below 100. The per-user reads walk the users already held in UserCollection,
' so that collection must be filled first, and the Select methods choose between the paged package
' request and the per-user request by checking m_SupportApiList.
#Region " Import "

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV422.Base.Converter

Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.Common
#End Region


Namespace SdkLibV422.ComSequence
    ''' <summary>
    ''' SDKのSequence基本クラス
    ''' </summary>
    Partial Public MustInherit Class CSdkSequence
#Region " CSdkSequence member 変数定義 "
#End Region

        ''' <summary>
        ''' Fills counters on the tracks already present in TrackCollection by paging through
        ''' private-track counter info. Returns True when tracks are unsupported or every needed
        ''' page was read, and False on a fault reply or any exception; only the fault path sets
        ''' LastError.
        ''' </summary>
        Public Function GetTrackCounter() As Boolean
            If Me.isSupportTrack = False Then
                Return True
            End If

            Dim _Continue As Integer = 1000
            Const _MaxCount As Integer = 100
            Dim _ResultUnit As Integer = 0
            Dim _TrackCount As Integer
            ' Lookup from TrackID to the entry's position in TrackCollection, handed to
            ' SetTrackCounter with each page. If two entries share a TrackID, the Hashtable
            ' assignment overwrites, so the later index is the one kept.
            Dim _IndexTrackIDTable As New Hashtable()
            Try

                For i As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    _IndexTrackIDTable.Item(Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Item(i).TrackSetting.TrackID) = i
                Next


                ' Ten pages of _MaxCount entries cap the read at 1000 tracks; offsets past 1000
                ' are never requested. _Start is one-based, so i = 1 gives Start 1 and i = 3 gives
                ' Start 201.
                For i As Integer = 1 To 10
                    'リクエスト記述
                    Dim _Start As Integer = (i - 1) * _MaxCount + 1
                    Dim request As String = _
                        String.Format("<AppReqGetTrackCounterInfo>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<TrackCounterListCondition>" & _
                        "<TrackType>Private</TrackType>" & _
                         "<ObtainCondition>" & _
                        "<Type>OffsetList</Type>" & _
                        "<OffsetRange>" & _
                        "<Start>{1}</Start>" & _
                        "<Length>{2}</Length>" & _
                        "</OffsetRange>" & _
                        "</ObtainCondition>" & _
                        "</TrackCounterListCondition>" & _
                        "</AppReqGetTrackCounterInfo>", m_AuthKey, _Start, _MaxCount)
                    ' Request and reply are both logged as XML under paired _In/_Out names so one
                    ' exchange can be matched in the log.
                    myLogger.XmlLog("GetTrackCounter_In", request)

                    '電文送信
                    Dim responseStr As String = m_Req.Request("AppReqGetTrackCounterInfo", _ResultUnit, _Continue, request)
                    myLogger.XmlLog("GetTrackCounter_Out", responseStr)
                    'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                    'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                    Me.m_Response = responseStr

                    ' Only an ack reply is merged; any other reply is treated as a fault and ends
                    ' the whole method, so counters from earlier pages stay merged while later
                    ' pages are not requested.
                    If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                        'Usercounter



                        _TrackCount = Utility.CMessageUtility.SetTrackCounter(responseStr, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection, _IndexTrackIDTable)

                        Me.log("GetTrackCounter", True)
                        ' A page shorter than _MaxCount is taken as the last one. For example, 250
                        ' tracks give counts 100, 100 and 50, and the loop exits after the third
                        ' request; exactly 100 tracks cause a second request at Start 101.
                        If _TrackCount < _MaxCount Then
                            Exit For
                        End If

                    Else
                        'エラー
                        Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)

                        '新openapiErrorの処理
                        Me.GetOpenApiError()

                        ' The fault path is the only place in this method that sets LastError; the
                        ' exception path below leaves it unchanged.
                        Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        Me.log("GetTrackCounter", False)
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Any exception from the request, logging or parsing is logged as a failure and
                ' turns into False; m_Fault and LastError are not set here.
                Me.log("GetTrackCounter", False)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Reads the single public-user entry (offset 1, length 1) with backup output requested and
        ''' merges it into AuthSetting through SetPublicUser. The Boolean that SetPublicUser returns
        ''' does not affect the result; success depends only on the reply being an ack.
        ''' </summary>
        Public Function GetPublicUserAuthSetting() As Boolean
            If Me.isSupportPublicUser = False Then
                Return True
            End If

            Dim _Continue As Integer = 1000
            Dim _ResultUnit As Integer = 0
            Try
                'リクエスト記述
                Dim request As String = _
                    String.Format("<AppReqGetUserAuthSetting>" & _
                    "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<UserListCondition>" & _
                    "<UserType>Public</UserType>" & _
                     "<ObtainCondition>" & _
                    "<Type>OffsetList</Type>" & _
                    "<OffsetRange>" & _
                    "<Start>1</Start>" & _
                    "<Length>1</Length>" & _
                    "</OffsetRange>" & _
                    "</ObtainCondition>" & _
                    "<BackUp>true</BackUp>" & _
                    "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                    "</UserListCondition>" & _
                    "</AppReqGetUserAuthSetting>", _
                m_AuthKey)
                myLogger.XmlLog("GetPublicUserAuthSetting_In", request)

                '電文送信
                Dim responseStr As String = m_Req.Request("AppReqGetUserAuthSetting", _ResultUnit, _Continue, request)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", responseStr)

                'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                Me.m_Response = responseStr

                ' On an ack the public user is merged. On a fault, m_Fault and the OpenAPI error
                ' are recorded and False is returned without touching LastError.
                If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                    'PublicUser


                    Dim _flag As Boolean = Utility.CMessageUtility.SetPublicUser(responseStr, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)


                    Me.log("GetPublicUserAuthSetting", True)
                Else
                    'エラー
                    Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)

                    '新openapiErrorの処理
                    Me.GetOpenApiError()

                    Me.log("GetPublicUserAuthSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions, including those from SetPublicUser while parsing, are logged and
                ' turned into False.
                Me.log("GetPublicUserAuthSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Pages through every user's authentication data with the package request, using one auth
        ''' method for the whole read. Returns True when users or auth devices are unsupported, but
        ''' False when an auth device is supported and neither biometric nor card auth is.
        ''' </summary>
        Public Function GetPackageUserAuthData() As Boolean
            If Me.isSupportUser = False Then
                Return True
            End If

            If Me.isSupportAuthDevice = False Then
                Return True
            End If

            ' Defaults sent in the request when the chosen branch below does not replace them: the
            ' card type stays at this value for biometric reads, and the biometric device type
            ' stays at its default for card reads.
            Dim _AuthCardType As String = "Felica"
            Dim _ResultUnit As Integer = 0
            Dim _Continue As Integer = 1000
            Dim _MaxCount As Integer = 100
            Dim _TotalCount As Integer
            Dim _AuthMethodType As String = ""
            Dim _BioAuthDeviceType = "Au101"
            Dim _BioAuthType = 0
            Try


                ' Biometric takes priority, so a device supporting both kinds is read with
                ' biometric auth only and getCardType is not called. Exceptions from
                ' GetBioAuthType or getCardType fall to the outer Catch and return False without
                ' logging.
                If Me.isSupportAuthDeviceBiometric Then
                    _AuthMethodType = "BiometricAuth"
                    _BioAuthDeviceType = Me.GetBioAuthType(_BioAuthType)
                ElseIf Me.isSupportAuthDeviceCard Then
                    _AuthMethodType = "CardAuth"
                    _AuthCardType = Me.getCardType()
                Else
                    Return False
                End If

                For i As Integer = 1 To 10
                    If _AuthMethodType.Equals("") = False Then
                        ' An exception on one page is logged and the method returns False. Users
                        ' merged from earlier pages stay in UserCollection.
                        Try

                            ' Same one-based paging as the track read: i = 2 gives Start 101, and
                            ' 10 pages cap the read at 1000 users.
                            Dim _Start As Integer = (i - 1) * _MaxCount + 1
                            Dim request As String = _
                                String.Format("<AppReqGetPackageUserAuthData>" & _
                                "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                                "</OperatorInfo>" & _
                                "<ObtainCondition>" & _
                                "<Type>OffsetList</Type>" & _
                                "<OffsetRange>" & _
                                "<Start>{1}</Start>" & _
                                "<Length>{2}</Length>" & _
                                "</OffsetRange>" & _
                                "</ObtainCondition>" & _
                                "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                                "<CardType>{4}</CardType>" & _
                                "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" & _
                                "</AppReqGetPackageUserAuthData>", m_AuthKey, _Start, _MaxCount, _AuthMethodType, _AuthCardType, _BioAuthDeviceType)
                            '電文送信
                            myLogger.XmlLog("GetPackageUserAuthData_In", request)
                            ' The method, card type and biometric device type are all sent on
                            ' every page, whichever branch chose them.
                            Dim responseStr As String = m_Req.Request("AppReqGetPackageUserAuthData", _ResultUnit, _Continue, request)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", responseStr)
                            'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                            'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                            Me.m_Response = responseStr

                            If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                                'UserAuthData
                                Me.log("GetUserAuthData", True, i)

                                '空の部分はResultに任せる(4.1以降)
                                _TotalCount = Utility.CMessageUtility.SetUserPackageAuthDataList(_AuthMethodType, _AuthCardType, responseStr, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, _BioAuthDeviceType)

                                ' A reported count below 100 ends paging. A count of exactly 100
                                ' on the last real page causes one more request at the next
                                ' offset.
                                If _TotalCount < _MaxCount Then
                                    Exit For
                                End If
                            Else
                                'エラー
                                Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)

                                '新openapiErrorの処理
                                Me.GetOpenApiError()

                                ' A fault reply stops paging and returns False. Users merged from
                                ' earlier pages are left in UserCollection, just as on an
                                ' exception.
                                Me.log("GetUserAuthData", False, i)
                                Return False
                            End If
                        Catch ex As Exception
                            Me.log("GetUserAuthData", False, i)
                            Return False
                        Finally

                        End Try
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Reached only for exceptions outside the per-page Try, such as from choosing the
                ' auth method; it returns False without logging, unlike the per-page handler.
                Return False
            End Try
        End Function

#Region "CARD TYPE 2"
        ''' <summary>
        ''' Card-only form of the package read that uses getCardType2 for the card type. Returns
        ''' True without any request when card auth is unsupported, and False only on a fault reply
        ''' or exception.
        ''' </summary>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            If Me.isSupportUser = False Then
                Return True
            End If

            If Me.isSupportAuthDevice = False Then
                Return True
            End If

            Dim _AuthCardType As String = "Felica"
            Dim _ResultUnit As Integer = 0
            Dim _Continue As Integer = 1000
            Dim _MaxCount As Integer = 100
            Dim _TotalCount As Integer
            Dim _AuthMethodType As String = ""
            Dim _BioAuthDeviceType = "Au101"
            Dim _BioAuthType = 0
            Try

                ' Only this branch sets the method, so biometric support is ignored here and
                ' _BioAuthDeviceType is sent with its default value.
                If Me.isSupportAuthDeviceCard Then
                    _AuthMethodType = "CardAuth"
                    _AuthCardType = Me.getCardType2()
                Else
                    Return True
                End If

                For i As Integer = 1 To 10
                    If _AuthMethodType.Equals("CardAuth") Then
                        ' An empty card type skips every page and the method returns True with
                        ' nothing read. A Nothing card type throws here, outside the per-page Try,
                        ' and the outer Catch returns False.
                        If _AuthCardType.Length > 0 Then
                            Try

                                ' One-based offsets as in the other paged reads: i = 1 gives Start
                                ' 1, and i = 4 gives Start 301.
                                Dim _Start As Integer = (i - 1) * _MaxCount + 1
                                Dim request As String = _
                                    String.Format("<AppReqGetPackageUserAuthData>" & _
                                    "<OperatorInfo>" & _
                                    "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<ObtainCondition>" & _
                                    "<Type>OffsetList</Type>" & _
                                    "<OffsetRange>" & _
                                    "<Start>{1}</Start>" & _
                                    "<Length>{2}</Length>" & _
                                    "</OffsetRange>" & _
                                    "</ObtainCondition>" & _
                                    "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                                    "<CardType>{4}</CardType>" & _
                                    "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" & _
                                    "</AppReqGetPackageUserAuthData>", m_AuthKey, _Start, _MaxCount, _AuthMethodType, _AuthCardType, _BioAuthDeviceType)
                                '電文送信
                                myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", request)
                                Dim responseStr As String = m_Req.Request("AppReqGetPackageUserAuthData", _ResultUnit, _Continue, request)
                                myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", responseStr)
                                'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                                'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                                Me.m_Response = responseStr

                                If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                                    'UserAuthData
                                    Me.log("GetUserAuthData", True, i)

                                    '空の部分はResultに任せる(4.1以降)
                                    _TotalCount = Utility.CMessageUtility.SetUserPackageAuthDataList(_AuthMethodType, _AuthCardType, responseStr, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, _BioAuthDeviceType)

                                    ' A count below 100 is taken as the final page; 230 users give
                                    ' counts 100, 100 and 30, then the loop exits.
                                    If _TotalCount < _MaxCount Then
                                        Exit For
                                    End If
                                Else
                                    'エラー
                                    Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)

                                    '新openapiErrorの処理
                                    Me.GetOpenApiError()

                                    ' A fault stops paging and returns False; users from earlier
                                    ' pages remain merged in UserCollection.
                                    Me.log("GetUserAuthData", False, i)
                                    Return False
                                End If
                            Catch ex As Exception
                                Me.log("GetUserAuthData", False, i)
                                Return False
                            Finally

                            End Try
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Catches exceptions raised outside the per-page Try, such as from getCardType2 or
                ' the card-type length check, and returns False without logging.
                Return False
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Uses the paged package request when the device lists it in m_SupportApiList, and
        ''' otherwise the per-user request. The per-user path only covers users already in
        ''' UserCollection.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean
            If Me.m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return Me.GetPackageUserAuthData()
            Else
                Return Me.GetUserAuthData()
            End If
        End Function

#Region "Card type 2"
        ''' <summary>
        ''' Card-type-2 form of the selection above, choosing by the same entry in m_SupportApiList.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            If Me.m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return Me.GetPackageUserAuthDataForCardType2()
            Else
                Return Me.GetUserAuthDataForCardType2()
            End If
        End Function

#End Region


        ''' <summary>
        ''' Fetches authentication data for each user already in UserCollection whose settings mark
        ''' biometric or card data as present, one request per user. Each reply's attachment goes
        ''' through a temporary file that SetAuthData reads. An empty UserCollection sends no
        ''' request and returns True.
        ''' </summary>
        Public Function GetUserAuthData() As Boolean
            If Me.isSupportUser = False Then
                Return True
            End If

            If Me.isSupportAuthDevice = False Then
                Return True
            End If

            ' Called before the Try, so an exception from getCardType reaches the caller instead
            ' of becoming False.
            Dim _CardType As String = Me.getCardType()
            Dim _ResultUnit As Integer = 0
            Dim _Continue As Integer = 1000
            Dim _MaxCount As Integer = 100


            Dim _IsZip As Boolean = False
            Dim _UserInfo As CUserInfo

            Dim _AttachmentFile As String = ""
            Try


                For i As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1


                    Dim _AuthMethodType As String = ""
                    _UserInfo = Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                    ' Calling Equals on the literal means a Nothing flag compares as False instead
                    ' of throwing. Biometric is checked first, so a user marked for both kinds is
                    ' read with biometric auth only.
                    If "Exist".Equals(_UserInfo.AuthUserSetting.BiometricAuthData) Then
                        _AuthMethodType = "BiometricAuth"
                    ElseIf "Exist".Equals(_UserInfo.AuthUserSetting.CardAuthData) Then
                        _AuthMethodType = "CardAuth"
                    End If
                    ' Users with neither kind marked are skipped without sending a request.
                    If _AuthMethodType.Equals("") = False Then
                        Try
                            ' The file name combines AuthNo with a value from m_rnd; for example,
                            ' AuthNo 12 and a draw of 345 give authtemp_12_345.bin in
                            ' m_DataFolder. Any file already at that path is deleted before the
                            ' request is given the path.
                            _AttachmentFile = String.Format(Me.m_DataFolder + "\authtemp_{0}_{1}.bin", _UserInfo.AuthUserSetting.AuthNo, Me.m_rnd.Next)
                            If IO.File.Exists(_AttachmentFile) = True Then
                                IO.File.Delete(_AttachmentFile)
                            End If

                            Dim request As String = _
                                String.Format("<AppReqGetUserAuthData>" & _
                                "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                                "</OperatorInfo>" & _
                                "<AuthNo>{1}</AuthNo>" & _
                                "<DeviceAuthMethod>{2}</DeviceAuthMethod>" & _
                                "</AppReqGetUserAuthData>", _
                            m_AuthKey, _UserInfo.AuthUserSetting.AuthNo, _AuthMethodType)
                            myLogger.XmlLog("GetUserAuthData_In", request)
                            ' The extended overload receives the file path and _IsZip along with
                            ' the XML; after an ack, the same path is handed to SetAuthData with
                            ' the user's object.
                            Dim responseStr As String = m_Req.Request("AppReqGetUserAuthData", _ResultUnit, _Continue, request, _AttachmentFile, _IsZip)
                            myLogger.XmlLog("GetUserAuthData_Out", responseStr)


                            'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                            'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                            Me.m_Response = responseStr
                            myLogger.log(_AttachmentFile, "GetUserAuthData_AttachmentFile", "")
                            If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                                'UserAuthData
                                Me.log("GetUserAuthData", True, _UserInfo.AuthUserSetting.AuthNo)


                                ' Merges this user's authentication data into _UserInfo, which is
                                ' the object held in UserCollection at index i.
                                Utility.CMessageUtility.SetAuthData(responseStr, Me.m_MessageNamespace, _AttachmentFile, _UserInfo)
                            Else
                                'エラー
                                Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)

                                '新openapiErrorの処理
                                Me.GetOpenApiError()

                                Me.log("GetUserAuthData", False)
                                ' A fault reply ends the whole loop with False. The Finally block
                                ' still runs before the return, so this user's temp file is
                                ' removed, and users handled earlier keep their merged data.
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception for one user is logged and the loop moves on to the
                            ' next user. Unlike a fault reply, it does not end the method, so the
                            ' result can be True even when some users failed this way.
                            Me.log("GetUserAuthData", False)
                            Continue For
                        Finally
                            ' Runs after success, the fault return and Continue For, so each temp
                            ' file created in this loop is removed. If the delete itself throws,
                            ' the outer Catch logs it and returns False.
                            If IO.File.Exists(_AttachmentFile) = True Then
                                IO.File.Delete(_AttachmentFile)
                            End If
                        End Try
                    End If
                Next

                Return True
            Catch ex As Exception
                Me.log("GetUserAuthData", False)
                Return False
            End Try
        End Function


#Region "CardType2"
        ''' <summary>
        ''' Card-only form of the per-user read. It fetches only users whose resolved method is card
        ''' auth and only when getCardType2 yields a non-empty string; the card type itself is not
        ''' placed in the request.
        ''' </summary>
        Public Function GetUserAuthDataForCardType2() As Boolean
            If Me.isSupportUser = False Then
                Return True
            End If

            If Me.isSupportAuthDevice = False Then
                Return True
            End If

            ' As in the other per-user read, this call sits before the Try, so an exception from
            ' getCardType2 reaches the caller.
            Dim _CardType As String = Me.getCardType2()
            Dim _ResultUnit As Integer = 0
            Dim _Continue As Integer = 1000
            Dim _MaxCount As Integer = 100


            Dim _IsZip As Boolean = False
            Dim _UserInfo As CUserInfo

            Dim _AttachmentFile As String = ""
            Try


                For i As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1


                    Dim _AuthMethodType As String = ""
                    _UserInfo = Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                    ' The same priority as above applies: a user marked for both biometric and
                    ' card data resolves to biometric and is therefore skipped by the card-only
                    ' filter below.
                    If "Exist".Equals(_UserInfo.AuthUserSetting.BiometricAuthData) Then
                        _AuthMethodType = "BiometricAuth"
                    ElseIf "Exist".Equals(_UserInfo.AuthUserSetting.CardAuthData) Then
                        _AuthMethodType = "CardAuth"
                    End If
                    If _AuthMethodType.Equals("CardAuth") Then
                        ' An empty card type skips every user and the method returns True. A
                        ' Nothing card type throws here, outside the inner Try, so the outer Catch
                        ' logs the failure and returns False.
                        If _CardType.Length > 0 Then
                            Try
                                ' The temp path is built as in the other per-user read, from
                                ' AuthNo plus a random draw, and any existing file at that path is
                                ' deleted before use.
                                _AttachmentFile = String.Format(Me.m_DataFolder + "\authtemp_{0}_{1}.bin", _UserInfo.AuthUserSetting.AuthNo, Me.m_rnd.Next)
                                If IO.File.Exists(_AttachmentFile) = True Then
                                    IO.File.Delete(_AttachmentFile)
                                End If

                                Dim request As String = _
                                    String.Format("<AppReqGetUserAuthData>" & _
                                    "<OperatorInfo>" & _
                                    "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<AuthNo>{1}</AuthNo>" & _
                                    "<DeviceAuthMethod>{2}</DeviceAuthMethod>" & _
                                    "</AppReqGetUserAuthData>", _
                                m_AuthKey, _UserInfo.AuthUserSetting.AuthNo, _AuthMethodType)
                                myLogger.XmlLog("GetUserAuthData_In", request)
                                Dim responseStr As String = m_Req.Request("AppReqGetUserAuthData", _ResultUnit, _Continue, request, _AttachmentFile, _IsZip)
                                myLogger.XmlLog("GetUserAuthData_Out", responseStr)


                                'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                                'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                                Me.m_Response = responseStr
                                myLogger.log(_AttachmentFile, "GetUserAuthData_AttachmentFile", "")
                                If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                                    'UserAuthData
                                    Me.log("GetUserAuthData", True, _UserInfo.AuthUserSetting.AuthNo)


                                    Utility.CMessageUtility.SetAuthData(responseStr, Me.m_MessageNamespace, _AttachmentFile, _UserInfo)
                                Else
                                    'エラー
                                    Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)

                                    '新openapiErrorの処理
                                    Me.GetOpenApiError()

                                    Me.log("GetUserAuthData", False)
                                    ' A fault reply returns False after Finally removes the temp
                                    ' file; users processed earlier keep their merged data.
                                    Return False
                                End If
                            Catch ex As Exception
                                Me.log("GetUserAuthData", False)
                                ' Exceptions only skip the current user, so the loop continues and
                                ' the method can still return True.
                                Continue For
                            Finally
                                If IO.File.Exists(_AttachmentFile) = True Then
                                    IO.File.Delete(_AttachmentFile)
                                End If
                            End Try
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                Me.log("GetUserAuthData", False)
                Return False
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Sends AppReqSetUserAuthSetting for each user whose EditFlag is Appended, with Auto false
        ''' and OverWrite true, so each request overwrites by AuthNo instead of creating a new
        ''' number. Users with any other flag are not sent. The first rejection returns False, and
        ''' users already accepted are not undone here.
        ''' </summary>
        Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean
            If Me.isSupportUser = False Then
                Return True
            End If

            ' A Nothing or empty collection sends nothing and counts as success.
            If IsNothing(_UserInfoCollection) OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim _ResultUnit As Integer = 0
            Dim _Continue As Integer = 1000
            Dim _IsCreateAuto As Boolean = False
            ' Both flags are written into the XML through ToString.ToLower, so True and False
            ' become "true" and "false".
            Dim _IsCreateOverWrite As Boolean = True

            Dim _SuccessState As Integer = 0
            Dim _userInfo As CUserInfo
            Dim requestUserAuthSettingMsg As String
            Dim request As String
            Dim responseStr As String
            Dim _errorMessage As String

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    _userInfo = _UserInfoCollection.Item(i)
                    If _userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

                        ' The user's settings XML is built with the track-support flag and the
                        ' password-deletion choice derived from _AuthMode, and it is appended
                        ' after LockKey in the request.
                        requestUserAuthSettingMsg = Utility.CMessageUtility.GetAuthUserSettingMessage(_userInfo.AuthUserSetting, Me.m_MessageNamespace, Me.isSupportUserAuthAndTrack, Me.IsDeletePassword(_AuthMode))
                        request = _
                            String.Format("<AppReqSetUserAuthSetting>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "<CreateCondition>" & _
                            "<Auto>{1}</Auto>" & _
                            "<OverWrite>{2}</OverWrite>" & _
                            "</CreateCondition>" & _
                            "<LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", Me.m_AuthKey, _IsCreateAuto.ToString.ToLower, _IsCreateOverWrite.ToString.ToLower, Me.m_LockKey, requestUserAuthSettingMsg)
                        '電文送信
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", request)
                        responseStr = m_Req.Request("AppReqSetUserAuthSetting", _ResultUnit, _Continue, request)
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", responseStr)

                        'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                        'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                        Me.m_Response = responseStr

                        ' Each accepted user is logged by user name; the loop then continues with
                        ' the next user.
                        If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                            _SuccessState = _SuccessState + 1
                            Me.log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)


                        Else

                            ' Fault parsing is wrapped so that an exception from GetFault or
                            ' GetOpenApiError still leads to the failure log and the False below.
                            ' If GetFault throws, m_Fault keeps whatever value it held before.
                            If True Then
                                Try
                                    'エラー
                                    Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)


                                    '新openapiErrorの処理
                                    Me.GetOpenApiError()
                                Catch ex As Exception

                                End Try
                            End If


                            _errorMessage = ""

                            ' Reading detail.Result.ErrorDetails throws if detail or Result is
                            ' Nothing; the outer Catch then returns False without logging.
                            If Not (Me.m_Fault Is Nothing) Then
                                _errorMessage = Me.m_Fault.detail.Result.ErrorDetails
                            End If

                            Me.log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)
                            Return False

                        End If

                    End If
                Next

                Return True
            Catch ex As Exception


                ' Any exception while building, sending or checking a request returns False
                ' without logging.
                Return False
            Finally

            End Try

        End Function


        ''' <summary>
        ''' Registers every user in the collection regardless of EditFlag and raises
        ''' NowExcutingStatus before each request. For each user it chooses between auto-numbered
        ''' creation and overwrite by AuthNo, and on success copies the AuthNo from the reply back
        ''' into the collection. The first rejection returns False; users accepted earlier keep
        ''' their new numbers.
        ''' </summary>
        Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean
            If Me.isSupportUser = False Then
                Return True
            End If

            If IsNothing(_UserInfoCollection) OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim _ResultUnit As Integer = 0
            Dim _Continue As Integer = 1000
            Dim _IsCreateAuto As Boolean = False
            Dim _IsCreateOverWrite As Boolean = True
            Dim _MessageBody As String
            Dim _Counter_Total As String

            Dim _SuccessState As Integer = 0
            Dim _userInfo As CUserInfo
            ' The progress text is this resource message followed by position and total; for 3
            ' users, the second notification is the message with "2/3" appended.
            Dim _message As String = CResourceUtility.GetResourceMessage( _
                "RegistUserAuthSettingMsg")
            _Counter_Total = "/" & _UserInfoCollection.Count
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    _userInfo = _UserInfoCollection.Item(i)

                    ' An AuthNo that isGoodId rejects leads to creation with Auto true and
                    ' OverWrite false, while a good one overwrites. Both flags are set on every
                    ' iteration, so one user's choice never carries over to the next.
                    If Me.isGoodId(_userInfo.AuthUserSetting.AuthNo) = False Then
                        _IsCreateAuto = True
                        _IsCreateOverWrite = False


                        ' The caller's object is changed to "0" before the message is built, so
                        ' the request carries "0"; if the write then fails, the user keeps "0"
                        ' instead of the old value.
                        _userInfo.AuthUserSetting.AuthNo = "0"

                    Else
                        _IsCreateAuto = False
                        _IsCreateOverWrite = True
                    End If

                    'ユーザに処理状況を通知
                    RaiseEvent NowExcutingStatus(_message & (i + 1) & _Counter_Total)

                    ' Uses the same message builder as the update path, so both writes send the
                    ' same settings XML for a user.
                    _MessageBody = Utility.CMessageUtility.GetAuthUserSettingMessage(_userInfo.AuthUserSetting, Me.m_MessageNamespace, Me.isSupportUserAuthAndTrack, Me.IsDeletePassword(_AuthMode))
                    Dim request As String = _
                        String.Format("<AppReqSetUserAuthSetting>" + _
                        "<OperatorInfo>" + _
                        "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<CreateCondition>" + _
                        "<Auto>{1}</Auto>" + _
                        "<OverWrite>{2}</OverWrite>" + _
                        "</CreateCondition>" + _
                        "<LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", Me.m_AuthKey, _IsCreateAuto.ToString.ToLower, _IsCreateOverWrite.ToString.ToLower, Me.m_LockKey, _MessageBody)
                    '電文送信
                    myLogger.XmlLog("RegistUserAuthSetting_In", request)
                    Dim responseStr As String = m_Req.Request("AppReqSetUserAuthSetting", _ResultUnit, _Continue, request)
                    myLogger.XmlLog("RegistUserAuthSetting_Out", responseStr)

                    'SMFPの予期せぬエラーを検知するため終了時常に保持するのは
                    'EndSeqで出力する不正なxmlとならないように値があり得る場合のみ
                    Me.m_Response = responseStr

                    If Utility.CMessageUtility.IsAck(responseStr, Me.m_MessageNamespace) = True Then
                        _SuccessState = _SuccessState + 1
                        ' Replaces AuthNo with the number parsed from the ack. For auto-created
                        ' users this replaces the "0" set above with the number in the reply.
                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = Utility.CMessageUtility.GetAuthNo(responseStr, Me.m_MessageNamespace)
                        Me.log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)


                    Else

                        ' As in the update path, failures while parsing the fault are swallowed,
                        ' so the user is still logged as failed and False is returned.
                        If True Then

                            Try
                                'エラー
                                Me.m_Fault = Utility.CMessageUtility.GetFault(responseStr, Me.m_MessageNamespace)


                                '新openapiErrorの処理
                                Me.GetOpenApiError()
                            Catch ex As Exception

                            End Try

                        End If


                        Dim _errorMessage As String = ""

                        ' When m_Fault or its detail is missing, this read can throw into the
                        ' outer Catch, which also returns False.
                        If Not (Me.m_Fault Is Nothing) Then
                            _errorMessage = Me.m_Fault.detail.Result.ErrorDetails
                        End If

                        Me.log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)
                        Return False

                    End If

                Next

                Return True
            Catch ex As Exception


                ' Exceptions during any user's write return False without logging; AuthNo values
                ' already updated for earlier users are kept.
                Return False
            Finally

            End Try


        End Function

    End Class
End Namespace
