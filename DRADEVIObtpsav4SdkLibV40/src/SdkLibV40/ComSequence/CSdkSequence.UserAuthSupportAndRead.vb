Imports System.Net.Sockets
Imports System.IO
Imports System.Management
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports Microsoft.VisualBasic.FileIO

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Fax
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Fax
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Skipped with True when the device has no internet-fax support. A parse failure in
        ''' SetIFax returns False even though the device acknowledged.
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            If Not isSupportInternetFax() Then Return True

            Dim body As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim offset As Integer = 0
            Dim chunkSize As Integer = 0
            Dim resp As String


            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", body)
                resp = m_Req.Request("AppReqGetDevicePermanentSetting", offset, chunkSize, body)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", resp)

                m_Response = resp

                If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetIFax(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) Then Return False

                Else
                    ' The fault is stored before the error lookup so callers can inspect it after
                    ' False is returned.
                    m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

        Protected Function isSupportUserAuthAndTrack() As Boolean
            ' True only in the combined user-and-track mode. Plain User or Track mode gives False.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If
            Return True
        End Function

        Protected Function isSupportUser() As Boolean
            ' AuthType must not be Nothing, because calling Equals on it would throw. The match is
            ' exact and case-sensitive: only "Device" and "Server" count.
            Dim authType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            If authType.Equals("Device") Then
                Return True
            ElseIf authType.Equals("Server") Then
                Return True
            Else
                Return False
            End If
        End Function

        Protected Function isSupportPublicUser() As Boolean
            Try
                ' Only modes outside Admin, None, User and Track consult IsPublicUser. Any
                ' exception while reading the settings gives False.
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.None
                        Return False
                    Case CAuthSetting.EAuthModeSimple.None
                        Return False
                    Case CAuthSetting.EAuthModeSimple.UserAuth
                        Return False
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case Else
                        Return m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsPublicUser
                End Select
            Catch ex As Exception
                Return False
            End Try
        End Function

        Protected Function isSupportAuthDevice() As Boolean
            Dim authMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' Nothing and empty both mean no auth device. Matching is exact and case-sensitive.
            If authMethod Is Nothing OrElse "".Equals(authMethod) Then
                Return False
            ElseIf authMethod.Equals("BiometricAuth") Then
                Return True
            ElseIf authMethod.Equals("CardAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        Protected Function GetAuthDataType() As CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        Protected Function isSupportAuthDeviceBiometric() As Boolean
            Dim authMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If authMethod Is Nothing OrElse "".Equals(authMethod) Then
                Return False
            ElseIf authMethod.Equals("BiometricAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        Protected Function isSupportAuthDeviceCard() As Boolean
            Dim authMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If authMethod Is Nothing OrElse "".Equals(authMethod) Then
                Return False
            ElseIf authMethod.Equals("CardAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        Protected Function getCardType() As String
            Dim authMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' Only CardAuth has a card type. Every other method, and an unset one, gives an empty
            ' string.
            If authMethod Is Nothing OrElse "".Equals(authMethod) Then
                Return ""
            ElseIf authMethod.Equals("BiometricAuth") Then
                Return ""
            ElseIf authMethod.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Else
                Return ""
            End If
        End Function

        Protected Function isSupportTrack() As Boolean
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' Only the exact value "None" disables tracking. Any other value, including an empty
            ' string, counts as tracking enabled, and Nothing throws.
            If trackType.Equals("None") Then
                Return False
            Else
                Return True
            End If
        End Function

        Protected Function isTrackTypePasswordOnly() As Boolean
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' True only for the exact value "Password".
            If trackType.Equals("Password") Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Reads the device's user list in pages of userNum (100): Start = (i - 1) * 100 + 1, so
        ''' page 1 covers 1-100 and page 3 covers 201-300. Paging ends when a page holds fewer than
        ''' 100 users or after 10 pages, so at most 1000 users are read. Reaching that cap still
        ''' returns True.
        ''' </summary>
        Public Function GetUserAuthSetting() As Boolean
            ' Returns True when the auth type has no user list, so a caller running every step in
            ' turn treats this one as skipped, not failed.
            If Not isSupportUser() Then Return True
            Dim body As String
            Dim offset As Integer = 0
            Dim Length As Integer
            Dim chunkSize As Integer = 1000
            Dim userNum As Integer = 100
            Dim resp As String
            Dim i As Integer

            Try
                i = 1
                Do
                    body = String.Format( _
                         "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType>" & _
                        "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", _
                        m_AuthKey, CInt(i - 1) * userNum + 1, userNum)

                    myLogger.XmlLog("GetUserAuthSetting_In", body)
                    resp = m_Req.Request("AppReqGetUserAuthSetting", offset, chunkSize, body)
                    myLogger.XmlLog("GetUserAuthSetting_Out", resp)

                    m_Response = resp

                    If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                        Length = CMessageUtility.SetUserList(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)
                        ' A page of exactly 100 users sends one more request, which may come back
                        ' with fewer users or none. That short page is what ends the loop.
                        If Length < userNum Then
                            Exit Do
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserAuthSetting", False)
                        Return False
                    End If

                    i += 1
                Loop Until i > 10
                Return True
            Catch ex As Exception
                log("GetUserAuthSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends one request per user, with SpecifiedNo set to that user's AuthNo, so
        ''' UserCollection must already be filled by GetUserAuthSetting. An empty collection sends
        ''' nothing and returns True. The first fault or parse failure stops the loop, and later
        ''' users are not queried.
        ''' </summary>
        Public Function GetUserCounter() As Boolean
            If Not isSupportUser() Then Return True
            Dim body As String
            Dim offset As Integer = 0
            Dim chunkSize As Integer = 1000
            Dim userNum As Integer = 100
            Dim resp As String
            Dim i As Integer
            Dim str As String

            Try
                ' Reading AuthNo assumes every entry has AuthUserSetting set.
                For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    str = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo
                    body = String.Format( _
                         "<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType>" & _
                        "<ObtainCondition><Type>SpecifiedNo</Type><SpecifiedNo>{1}</SpecifiedNo></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", _
                        m_AuthKey, str)

                    myLogger.XmlLog("GetUserCounter_In", body)
                    resp = m_Req.Request("AppReqGetAuthCounter", offset, chunkSize, body)
                    myLogger.XmlLog("GetUserCounter_Out", resp)

                    m_Response = resp

                    If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                        ' Parse failure returns False without setting m_Fault, because the device
                        ' acknowledged the request.
                        If CMessageUtility.SetUserCounter(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection) = False Then
                            Return False
                        End If
                        log("GetUserCounter", True)
                    Else
                        m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                        LastError = CSdkSequence.ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetUserCounter", False)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                log("GetUserCounter", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes each user's counter in its own request, in collection order. The first fault
        ''' returns False at once. Users sent before it stay written on the device, and later ones
        ''' are not sent. An empty collection returns True.
        ''' </summary>
        Public Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            If Not isSupportUser() Then Return True

            Dim offset As Integer = 0
            Dim chunkSize As Integer = 1000
            Dim cnt As Integer
            Dim UserInfo As CUserInfo
            Dim body As String
            Dim resp As String

            Try
                For cnt = 0 To _UserInfoCollection.Count - 1
                    UserInfo = _UserInfoCollection.Item(cnt)
                    ' The counter XML for this user is inserted directly into the body, after
                    ' LockKey.
                    Dim counter As String = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(cnt))

                    body = String.Format( _
                            "<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", _
                            m_AuthKey, m_LockKey, counter)

                    myLogger.XmlLog("SetUserCounter_In", body)

                    resp = m_Req.Request("AppReqSetAuthCounter", offset, chunkSize, body)
                    myLogger.XmlLog("SetUserCounter_Out", resp)

                    m_Response = resp

                    If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                        log("SetUserCounter", True, UserInfo.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetUserCounter", False, UserInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                    UserInfo = Nothing
                Next
                Return True
            Catch ex As Exception
                log("SetUserCounter", False, "Exception")
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same pattern as SetUserCounter, one request per track entry. It stops at the first
        ''' fault, and earlier entries stay written.
        ''' </summary>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            If Not isSupportTrack() Then Return True

            Dim offset As Integer = 0
            Dim chunkSize As Integer = 1000
            Dim cnt As Integer
            Dim TrackInfo As CTrackInfo
            Dim body As String
            Dim resp As String

            Try
                For cnt = 0 To _TrackInfoCollection.Count - 1
                    TrackInfo = _TrackInfoCollection.Item(cnt)
                    Dim counter As String = CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(cnt))

                    body = String.Format( _
                            "<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", _
                            m_AuthKey, m_LockKey, counter)

                    myLogger.XmlLog("SetTrackCounter_In", body)

                    resp = m_Req.Request("AppReqSetTrackCounter", offset, chunkSize, body)
                    myLogger.XmlLog("SetTrackCounter_Out", resp)

                    m_Response = resp

                    If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                        log("SetTrackCounter", True, TrackInfo.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetTrackCounter", False, TrackInfo.TrackSetting.TrackName)
                        Return False
                    End If
                    TrackInfo = Nothing
                Next
                Return True
            Catch ex As Exception
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try
        End Function
        ''' <summary>
        ''' One request per entry in TrackCollection, keyed by TrackID, so the collection must be
        ''' filled before this runs. An empty collection returns True.
        ''' </summary>
        Public Function GetTrackCounter() As Boolean
            If Not isSupportTrack() Then Return True
            Dim body As String
            Dim offset As Integer = 0
            Dim chunkSize As Integer = 1000
            Dim userNum As Integer = 100
            Dim resp As String
            Dim i As Integer
            Dim str As String

            Try
                For i = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    str = m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Item(i).TrackSetting.TrackID
                    body = String.Format( _
                            "<AppReqGetTrackCounterInfo><OperatorInfo>" & _
                           "<AuthKey>{0}</AuthKey></OperatorInfo>" & _
                           "<TrackCounterListCondition>" & _
                           "<TrackType>Private</TrackType>" & _
                           "<ObtainCondition>" & _
                           "<Type>SpecifiedNo</Type>" & _
                           "<SpecifiedNo>{1}</SpecifiedNo>" & _
                           "</ObtainCondition>" & _
                           "</TrackCounterListCondition>" & _
                           "</AppReqGetTrackCounterInfo>", _
                           m_AuthKey, str)

                    myLogger.XmlLog("GetTrackCounter_In", body)
                    resp = m_Req.Request("AppReqGetTrackCounterInfo", offset, chunkSize, body)
                    myLogger.XmlLog("GetTrackCounter_Out", resp)

                    m_Response = resp

                    If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                        If CMessageUtility.SetTrackCounter(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection) = False Then
                            Return False
                        End If
                        log("GetTrackCounter", True)
                    Else
                        m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                        LastError = CSdkSequence.ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetTrackCounter", False)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                log("GetTrackCounter", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests a single entry (Start 1, Length 1) of the Public user type.
        ''' </summary>
        Public Function GetPublicUserAuthSetting() As Boolean
            If Not isSupportPublicUser() Then Return True
            Dim body As String
            Dim offset As Integer = 0
            Dim chunkSize As Integer = 1000
            Dim resp As String
            Dim result As Boolean

            Try
                body = String.Format( _
                     "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType>" & _
                    "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", _
                    m_AuthKey)

                myLogger.XmlLog("GetPublicUserAuthSetting_In", body)
                resp = m_Req.Request("AppReqGetUserAuthSetting", offset, chunkSize, body)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", resp)

                m_Response = resp

                If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                    result = CMessageUtility.SetPublicUser(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    log("GetPublicUserAuthSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetPublicUserAuthSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Paged like GetUserAuthSetting: 100 users per page, at most 10 pages. It needs both a
        ''' user auth type and a device auth method, and returns True when either is missing.
        ''' </summary>
        Public Function GetPackageUserAuthData() As Boolean
            If Not isSupportUser() Then Return True
            If Not isSupportAuthDevice() Then Return True

            Dim body As String
            Dim chunkSize As Integer = 1000
            Dim offset As Integer
            Dim Length As Integer
            Dim userNum As Integer = 100
            Dim resp As String
            Dim i As Integer
            Dim auth As String
            ' CardType is always sent in the request. For BiometricAuth it keeps this default, and
            ' for CardAuth it takes the device's configured card type.
            Dim cardType As String = "Felica"

            Try
                ' Biometric is checked before card, so only one method is requested per run.
                If isSupportAuthDeviceBiometric() Then
                    auth = "BiometricAuth"
                Else
                    If isSupportAuthDeviceCard() Then
                        auth = "CardAuth"
                        cardType = getCardType()
                    Else
                        Return False
                    End If
                End If

                i = 1
                Do
                    If Not auth.Equals("") Then
                        Try
                            body = String.Format( _
                                 "<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>", _
                                m_AuthKey, CInt(i - 1) * userNum + 1, userNum, auth, cardType)

                            myLogger.XmlLog("GetPackageUserAuthData_In", body)
                            resp = m_Req.Request("AppReqGetPackageUserAuthData", offset, chunkSize, body)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", resp)

                            m_Response = resp

                            If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                                log("GetUserAuthData", True, i)
                                ' The number of users parsed from this page drives the same
                                ' short-page stop rule as GetUserAuthSetting.
                                Length = CMessageUtility.SetUserPackageAuthDataList(auth, cardType, resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                                If Length < userNum Then
                                    Exit Do
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, i)
                                Return False
                            End If
                        Catch ex As Exception
                        Finally

                        End Try
                    End If
                    i += 1
                Loop Until i > 10
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the paged package request when the device lists it in m_SupportApiList, and
        ''' otherwise falls back to one request per user. StringCollection.Contains compares
        ''' case-sensitively.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean
            Dim API_NAME As String = "AppReqGetPackageUserAuthData"
            If m_SupportApiList.Contains(API_NAME) Then
                Return GetPackageUserAuthData()
            End If
            Return GetUserAuthData()
        End Function

        ''' <summary>
        ''' Fetches auth data one user at a time into a temp file. A fault response stops the whole
        ''' run with False. An exception for one user is logged by the inner Catch, and the loop
        ''' goes on to the next user.
        ''' </summary>
        Public Function GetUserAuthData() As Boolean
            If Not isSupportUser() Then Return True
            If Not isSupportAuthDevice() Then Return True
            Dim userInfo As CUserInfo
            Dim body As String
            Dim resp As String
            Dim i As Integer
            Dim auth As String
            Dim cardType As String = getCardType()
            Dim offset As Integer = 0
            Dim chunkSize As Integer = 1000
            Dim userNum As Integer = 100
            Dim tempFilePath As String = ""
            Dim prevAuthDataType As Boolean = False

            Try
                For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    userInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)
                    auth = ""
                    ' When both kinds of data are marked "Exist", biometric data is fetched and
                    ' card data is not. Users with neither are skipped.
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        auth = "BiometricAuth"
                    Else
                        If "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                            auth = "CardAuth"
                        End If
                    End If

                    If Not auth.Equals("") Then
                        Try
                            ' AuthNo plus a random number keeps each user's temp file name
                            ' distinct. m_DataFolder is part of the format string, so a brace in
                            ' the folder path makes String.Format throw.
                            tempFilePath = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                            ' Clears any file already at that path so the response is not written
                            ' after old data.
                            If File.Exists(tempFilePath) Then File.Delete(tempFilePath)

                            body = String.Format( _
                                 "<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", _
                                m_AuthKey, userInfo.AuthUserSetting.AuthNo, auth)

                            myLogger.XmlLog("GetUserAuthData_In", body)
                            resp = m_Req.Request("AppReqGetUserAuthData", offset, chunkSize, body, tempFilePath, prevAuthDataType)
                            myLogger.XmlLog("GetUserAuthData_Out", resp)

                            m_Response = resp

                            If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                                log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)
                                ' The return value is not checked, so a parse problem here does
                                ' not stop the run.
                                CMessageUtility.SetAuthData(resp, m_MessageNamespace, tempFilePath, userInfo)
                            Else
                                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False)
                        Finally
                            ' Runs on success, fault and exception alike, so no temp file is left
                            ' behind for this user.
                            If File.Exists(tempFilePath) Then File.Delete(tempFilePath)
                        End Try
                    End If
                Next
                Return True
            Catch ex As Exception
                log("GetUserAuthData", False)
                Return False
            End Try
        End Function


    End Class
End Namespace
