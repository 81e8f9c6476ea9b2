' Shared by SdkLibV71 (163) and SdkLibV74 (134): each compiles this file with its version's symbol.
Imports System.IO
Imports System.Net.Sockets
Imports System.Xml.XPath
Imports ICSharpCode.SharpZipLib.Zip.Compression
Imports DRADEVIO.OpenAPISDK.BaseLayer
#If SDKLIBV74 Then
Imports DataObjectVxx = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace SdkLibV74.ComSequence
#Else
Imports DataObjectVxx = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace SdkLibV71.ComSequence
#End If
Partial Public MustInherit Class CSdkSequence
#Region "Member variable"





#End Region
#Region "User Default"
    ''' <summary>
    ''' Reads card users of the second network one at a time, for devices without the package
    ''' request. Returns True without any request when the device lacks VLAN user or auth-device
    ''' support, so callers treat "not supported" as success.
    ''' </summary>
    Public Function GetUserAuthDataForCardType2VLAN() As Boolean
        If Not isSupportUserVLAN() Then
            Return True
        End If

        If Not isSupportAuthDeviceVLAN() Then
            Return True
        End If

        ' If this card type is empty, no user is requested and the method still returns True.
        Dim str_card_type As String
        str_card_type = getCardType2VLAN()

        Dim strRequest As String
        Dim strResponse As String
        Dim iTimeout As Integer = 0
        Dim iRetry As Integer = 1000
        Dim strImageFile As String

        Dim user As DataObjectVxx.Device.UserAuth.CUserInfo
        Dim strAuth As String
        strImageFile = ""

        Dim isFailTemp As Boolean = False

        Try
            ' An exception outside the per-user Try, such as while reading the collection, ends
            ' the whole run with False.
            For i As Integer = 0 To m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Count - 1
                user = m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Item(i)
                strAuth = ""
                ' Biometric data takes precedence, so a user who has both biometric and card data
                ' is labelled BiometricAuth and skipped by the card-only check below.
                If "Exist".Equals(user.AuthUserSetting.BiometricAuthData) Then
                    strAuth = "BiometricAuth"
                ElseIf "Exist".Equals(user.AuthUserSetting.CardAuthData) Then
                    strAuth = "CardAuth"
                End If

                If strAuth.Equals("CardAuth") AndAlso str_card_type.Length > 0 Then
                    Try
                        ' The AuthNo plus a random number keeps the attachment file name distinct
                        ' per user and per run, e.g. AuthNo 5 gives authtemp_5_<random>.bin in the
                        ' data folder.
                        strImageFile = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", user.AuthUserSetting.AuthNo, m_rnd.Next)
                        ' Removes any leftover file with the same name so the response attachment
                        ' is not mixed with old content.
                        If File.Exists(strImageFile) Then
                            File.Delete(strImageFile)
                        End If

                        strRequest = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod><NetworkType>{3}</NetworkType></AppReqGetUserAuthData>", m_AuthKey, user.AuthUserSetting.AuthNo, strAuth, "NW2")

                        myLogger.XmlLog("GetUserAuthDataVLAN_In", strRequest)
                        ' isFailTemp is passed to this overload together with the attachment path;
                        ' it is not read afterwards in this method.
                        strResponse = m_Req.Request("AppReqGetUserAuthData", iTimeout, iRetry, strRequest, strImageFile, isFailTemp)
                        myLogger.XmlLog("GetUserAuthDataVLAN_Out", strResponse)
                        m_Response = strResponse

                        myLogger.log(strImageFile, "GetUserAuthData_AttachmentFile", "")

                        If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            '成功
                            log("GetUserAuthData", True, user.AuthUserSetting.AuthNo)
                            ' The response attachment in strImageFile is read into the user here,
                            ' before the Finally below deletes it.
                            bt.psa.v4.Utility.CMessageUtility.SetAuthData(strResponse, m_MessageNamespace, strImageFile, user)
                        Else
                            m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False)
                            ' A NACK for any one user stops the loop and returns False; the
                            ' Finally block still removes that user's file.
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception for one user is only logged, and the loop goes on with the
                        ' next user.
                        log("GetUserAuthData", False)
                        '何もしない
                    Finally
                        ' Runs on success, NACK and exception alike, so no attachment file is left
                        ' in the data folder.
                        If File.Exists(strImageFile) Then
                            File.Delete(strImageFile)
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
    ''' Pages through card users of the given card type on the second network, 100 per request, for
    ''' at most 10 requests (1000 users).
    ''' </summary>
    Public Function GetPackageUserAuthDataForMultipleCardsVLAN(ByVal strCardType As String) As Boolean
        If Not isSupportUserVLAN() Then
            Return True
        End If

        If Not isSupportAuthDeviceVLAN() Then
            Return True
        End If

        Dim strRequest As String
        Dim strResponse As String
        Dim iTimeout As Integer = 0
        Dim iRetry As Integer = 1000

        Dim iSuccessful As Integer
        Dim count As Integer = 100

        Dim strAuth As String 'CardAuth

        Dim isFailTemp As Boolean = False

        Dim strLogRequest = "GetPackageUserAuthDataForCardType_{0}VLAN_In"
        Dim strLogResponse = "GetPackageUserAuthDataForCardType_{0}VLAN_Out"

        Try
            'Cardユーザの取得
            If 1 = 1 AndAlso isSupportAuthDeviceCardVLAN() Then
                strAuth = "CardAuth"
            Else
                Return True
            End If
            ' Start is (i - 1) * count + 1, so pages begin at 1, 101, 201 and so on up to 901.
            For i As Integer = 1 To 10
                If strAuth.Equals("CardAuth") AndAlso strCardType.Length > 0 Then
                    Try
                        strRequest = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><NetworkType>{5}</NetworkType></AppReqGetPackageUserAuthData>", m_AuthKey, (i - 1) * count + 1, count, strAuth, strCardType, "NW2")

                        myLogger.XmlLog(String.Format(strLogRequest, strCardType), strRequest)
                        strResponse = m_Req.Request("AppReqGetPackageUserAuthData", iTimeout, iRetry, strRequest)
                        myLogger.XmlLog(String.Format(strLogResponse, strCardType), strResponse)
                        m_Response = strResponse

                        If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            '成功
                            log("GetUserAuthData", True, i)
                            iSuccessful = bt.psa.v4.Utility.CMessageUtility.SetUserPackageAuthDataList(strAuth, strCardType, strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, "")
                            ' isFailTemp is never changed in this method, so paging ends as soon
                            ' as a page yields fewer than 100 users. Exactly 100 users in every
                            ' page runs all 10 requests.
                            If Not isFailTemp AndAlso iSuccessful < count Then
                                Exit For
                            End If
                        Else
                            m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False, i)
                            ' Any NACK or exception fails the whole read. Users already added from
                            ' earlier pages stay in the collection.
                            Return False
                        End If
                    Catch ex As Exception
                        log("GetUserAuthData", False, i)
                        Return False
                    End Try
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads second-network users in pages of 100. Biometric users are read when the device
    ''' supports biometric auth, otherwise card users are read. Returns False when neither is
    ''' supported.
    ''' </summary>
    Public Function GetPackageUserAuthDataVLAN() As Boolean
        If Not isSupportUserVLAN() Then
            Return True
        End If

        If Not isSupportAuthDeviceVLAN() Then
            Return True
        End If

        Dim strCardType As String = ""
        Dim strCardTypeXML As String = ""

        Dim strRequest As String
        Dim strResponse As String
        Dim iTimeout As Integer = 0
        Dim iRetry As Integer = 1000

        Dim iSuccessful As Integer
        Dim count As Integer = 100

        Dim strAuth As String
        Dim strBioMethodXML As String = ""

        Dim isFailTemp As Boolean = False
        Dim iBioMethod As Integer = 0
        Dim strBioMethod As String = ""

        Try
            'Cardユーザの取得
            If 1 = 1 AndAlso isSupportAuthDeviceBiometric() Then
                ' Only one auth method is read per call. Biometric is checked first, so card users
                ' are not read on a device that supports both.
                strAuth = "BiometricAuth"
                'AppReqGetUserAuthData, AppReqGetOptionSystemWithParameters, AppReqGetPackageUserAuthData

                strBioMethod = GetBioAuthTypeVLAN(iBioMethod)
                strBioMethodXML = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", strBioMethod)
            ElseIf isSupportAuthDeviceCard() Then
                strAuth = "CardAuth"

                strCardType = getCardTypeVLAN()
                strCardTypeXML = String.Format("<CardType>{0}</CardType>", strCardType)

                ' An empty card type means there is nothing to ask for, and this counts as
                ' success.
                If strCardType = String.Empty Then
                    Return True
                End If
                '5.01以降 Card認証ユーザを取得するにはAppReqGetPackageUserAuthDataにてCardTypeを指定する必要がある。
                '　 対応デバイスは5.0から
            Else
                Return False
            End If
            For i As Integer = 1 To 10
                If Not strAuth.Equals("") Then
                    Try
                        ' Exactly one of strCardTypeXML and strBioMethodXML is filled for the
                        ' chosen method. The other is empty and adds nothing to the request.
                        strRequest = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}<NetworkType>{6}</NetworkType></AppReqGetPackageUserAuthData>", m_AuthKey, (i - 1) * count + 1, count, strAuth, strCardTypeXML, strBioMethodXML, "NW2")

                        myLogger.XmlLog("GetPackageUserAuthDataVLAN_In", strRequest)
                        strResponse = m_Req.Request("AppReqGetPackageUserAuthData", iTimeout, iRetry, strRequest)
                        myLogger.XmlLog("GetPackageUserAuthDataVLAN_Out", strResponse)
                        m_Response = strResponse

                        If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            '成功
                            log("GetUserAuthData", True, i)
                            iSuccessful = bt.psa.v4.Utility.CMessageUtility.SetUserPackageAuthDataList(strAuth, strCardType, strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, strBioMethod)
                            ' Paging stops on the first short page. Ten full pages cap the read at
                            ' 1000 users.
                            If Not isFailTemp AndAlso iSuccessful < count Then
                                Exit For
                            End If
                        Else
                            m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False, i)
                            Return False
                        End If
                    Catch ex As Exception
                        log("GetUserAuthData", False, i)
                        Return False
                    End Try
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same paging as the other card reads, but the card type comes from getCardType2VLAN. The "Felica"
    ''' initial value is always overwritten before use.
    ''' </summary>
    Public Function GetPackageUserAuthDataForCardType2VLAN() As Boolean
        If Not isSupportUserVLAN() Then
            Return True
        End If

        If Not isSupportAuthDeviceVLAN() Then
            Return True
        End If

        Dim str_card_type As String = "Felica"

        Dim strRequest As String
        Dim strResponse As String
        Dim iTimeout As Integer = 0
        Dim iRetry As Integer = 1000

        Dim iSuccessful As Integer
        Dim count As Integer = 100

        Dim strAuth As String 'CardAuth

        Dim isFailTemp As Boolean = False

        Try
            'Cardユーザの取得
            If 1 = 1 AndAlso isSupportAuthDeviceCardVLAN() Then
                strAuth = "CardAuth"
                str_card_type = getCardType2VLAN()
            Else
                Return True
            End If
            For i As Integer = 1 To 10
                ' An empty card type skips every iteration, and the method returns True with no
                ' request sent.
                If strAuth.Equals("CardAuth") AndAlso str_card_type.Length > 0 Then
                    Try
                        strRequest = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><NetworkType>{5}</NetworkType></AppReqGetPackageUserAuthData>", m_AuthKey, (i - 1) * count + 1, count, strAuth, str_card_type, "NW2")

                        myLogger.XmlLog("GetPackageUserAuthDataForCardType2VLAN_In", strRequest)
                        strResponse = m_Req.Request("AppReqGetPackageUserAuthData", iTimeout, iRetry, strRequest)
                        myLogger.XmlLog("GetPackageUserAuthDataForCardType2VLAN_Out", strResponse)
                        m_Response = strResponse

                        If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            '成功
                            log("GetUserAuthData", True, i)
                            iSuccessful = bt.psa.v4.Utility.CMessageUtility.SetUserPackageAuthDataList(strAuth, str_card_type, strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, "")
                            If Not isFailTemp AndAlso iSuccessful < count Then
                                Exit For
                            End If
                        Else
                            m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False, i)
                            Return False
                        End If
                    Catch ex As Exception
                        log("GetUserAuthData", False, i)
                        Return False
                    End Try
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Picks the paged request when the device lists AppReqGetPackageUserAuthData, otherwise the
    ''' per-user request. In PKI mode no card users are read and the result is True.
    ''' </summary>
    Public Function GetUserAuthDataSelectVLAN() As Boolean
        If IsPKIModeDev() Then
            '証明書認証の場合、Cardユーザの一覧は取得しない
            Return True
        End If

        If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
            Return GetPackageUserAuthDataVLAN()
        Else
            Return GetUserAuthDataVLAN()
        End If
    End Function

    Public Function GetUserAuthDataSelectForCardType2VLAN() As Boolean
        If IsPKIModeDev() Then
            '証明書認証の場合、Cardユーザの一覧は取得しない
            Return True
        End If

        If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
            Return GetPackageUserAuthDataForCardType2VLAN()
        Else
            Return GetUserAuthDataForCardType2VLAN()
        End If
    End Function

    ''' <summary>
    ''' False for address-book or device simple auth and also on any exception; every other mode
    ''' gives True.
    ''' </summary>
    Protected Function isSupportPublicUserVLAN() As Boolean
        'User機能サポートしていている場合はPublicはユーザ機能
        Try
            Select Case m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectVxx.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DataObjectVxx.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
            End Select
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Gives exactly the same result as isUserAuthOnVLAN: True only for SimpleAuthUser.
    ''' </summary>
    Protected Function isPublicOnVLAN(ByVal target As DataObjectVxx.Device.UserAuth.CAuthSetting) As Boolean
        If Not isUserAuthOnVLAN(target) Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Function isUserAuthOnVLAN(ByVal target As DataObjectVxx.Device.UserAuth.CAuthSetting) As Boolean
        If target.SimpleAuthenticateMode = DataObjectVxx.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region
#Region "get Abbr"

    'VLANタブ
    Protected Function isSupportAbbrVLAN() As Boolean
        ' Any exception while reading or converting Support, such as a missing configuration
        ' object, is reported as unsupported.
        Try
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02VLAN.Address.AbbrConfiguration.Support)

        Catch ex As Exception
            Return False
        End Try
    End Function

    Protected Function isSupportGroupAbbrVLAN() As Boolean
        Try
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrConfiguration.Support)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Protected Function isSupportProgramKeyVLAN() As Boolean
        Try
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration.Support)

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Makes no device request. The second network takes the abbreviation and group settings of the
    ''' main network, so those must be loaded first.
    ''' </summary>
    Public Function GetAbbrConfigurationVLAN() As Boolean
        m_targetDevice.DeviceDataB02VLAN.Address.AbbrConfiguration = m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Copy()

        m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrConfiguration = m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Copy()

        Return True
    End Function
    Public Function GetProgramKeyConfigurationVLAN() As Boolean
        m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration = m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Copy()

        Return True
    End Function
    Public Function GetDefault_SendVLAN() As Boolean
        m_targetDevice.DeviceDataB02VLAN.Address.DefulatAddressSetting.DefaultSendJob = m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob.Copy()

        Return True
    End Function

    ''' <summary>
    ''' Unlike the other failures here, a NACK also sets LastError to GET_OPTION. A parse failure
    ''' returns False without logging.
    ''' </summary>
    Public Function GetProgramPageNameVLAN() As Boolean

        If Not isSupportAbbrVLAN() Then
            Return True
        End If

        Dim strRequest As String
        Dim strResponse As String
        strRequest = String.Format("<AppReqGetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><NetworkType>{1}</NetworkType></AppReqGetProgramPageName>", m_AuthKey, "NW2")

        Dim iTimeout As Integer = 0
        Dim iRetry As Integer = 1000

        Try
            myLogger.XmlLog("GetProgramPageNameVLAN_In", strRequest)
            strResponse = m_Req.Request("AppReqGetProgramPageName", iTimeout, iRetry, strRequest)
            myLogger.XmlLog("GetProgramPageNameVLAN_Out", strResponse)
            m_Response = strResponse
            If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                If Not bt.psa.v4.Utility.CMessageUtility.SetProgramPageNameInf(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Address.ProgramPageNameInf) Then
                    Return False
                End If
                log("GetProgramPageName", True)
            Else
                m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetProgramPageName", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetProgramPageName", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the second network's abbreviation list: it first fills the list with default
    ''' entries up to MaxValue, then reads up to 20 pages of 100 (2000 entries).
    ''' </summary>
    Public Function GetAbbrVLAN() As Boolean
        If Not isSupportAbbrVLAN() Then
            Return True
        End If

        Dim strRequest As String
        Dim strResponse As String
        Dim iTimeout As Integer = 0
        Dim iRetry As Integer = 1000
        Dim iCount As Integer = 100

        Dim searchKey As String = "None"
        Dim wellUse As String = "false"
        Try
            m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection = Nothing
            m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection = New DataObjectVxx.Device.Address.CAbbrCollection

            'MFPからのレスポンスが今は仮データのため、デバイス仕様データを使碁して、リストを初期化する。
            Dim wTmp As DataObjectVxx.Device.Address.CAbbr
            ' A MaxValue that is missing or not numeric throws here, and the method returns False
            ' with the list left empty.
            Dim intDefAbrCount As Integer = Integer.Parse(m_targetDevice.DeviceDataB02VLAN.Address.AbbrConfiguration.MaxValue)
            For i As Integer = 1 To intDefAbrCount
                wTmp = New DataObjectVxx.Device.Address.CAbbr
                wTmp.SetDefault(True)
                ' Default entries are numbered from 2001 (i = 1 gives "2001").
                wTmp.AbbrNo = (i + 2000).ToString
                m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Add(wTmp.Copy())
            Next

            For i As Integer = 1 To 20
                strRequest = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AbbrListCondition><NetworkType>{5}</NetworkType></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, (i - 1) * iCount + 1, iCount, "NW2")

                myLogger.XmlLog("GetAbbrVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqGetAbbr", iTimeout, iRetry, strRequest)
                myLogger.XmlLog("GetAbbrVLAN_Out", strResponse)
                m_Response = strResponse

                If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Paging ends on the first page that parses fewer than 100 entries. Start runs
                    ' 1, 101, ... 1901.
                    If bt.psa.v4.Utility.CMessageUtility.SetAbbrList(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection) < iCount Then
                        Exit For
                    End If
                Else
                    m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Next

            ' Box names come from the main network's user box list, and are applied only when that
            ' list is loaded.
            If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                bt.psa.v4.Utility.CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the group list with defaults up to MaxValue, then reads Scan groups and Fax groups,
    ''' each in up to 5 pages of 20 (100 groups per kind).
    ''' </summary>
    Public Function GetGroupAbbrVLAN() As Boolean
        If Not isSupportGroupAbbrVLAN() Then
            Return True
        End If

        Dim strRequest As String
        Dim strResponse As String
        Dim iTimeout As Integer = 0
        Dim iRetry As Integer = 1000
        Dim iCount As Integer = 20

        Try

            'MFPからのレスポンスが今は仮データのため、デバイス仕様データを使碁して、リストを初期化する。

            m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrCollection = Nothing
            m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrCollection = New DataObjectVxx.Device.Address.CGroupAbbrCollection

            'MFPからのレスポンスが今は仮データのため、デバイス仕様データを使碁して、リストを初期化する。
            Dim wTmp As DataObjectVxx.Device.Address.CGroupAbbr
            Dim intDefAbrCount As Integer = Integer.Parse(m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrConfiguration.MaxValue)

            For i As Integer = 1 To intDefAbrCount
                wTmp = New DataObjectVxx.Device.Address.CGroupAbbr
                wTmp.SetDefault(True)
                ' Default group entries are numbered from 101 (i = 1 gives "101").
                wTmp.GroupAbbrNo = (i + 100).ToString
                m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrCollection.Add(wTmp.Copy())
            Next


            ' Scan groups start at offset 1: pages at 1, 21, 41, 61, 81.
            For i As Integer = 1 To 5
                strRequest = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition><NetworkType>{4}</NetworkType></AppReqGetGroupAbbr>", m_AuthKey, "Scan", (i - 1) * iCount + 1, iCount, "NW2")
                myLogger.XmlLog("GetGroupAbbr_ScanVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqGetGroupAbbr", iTimeout, iRetry, strRequest)
                myLogger.XmlLog("GetGroupAbbr_ScanVLAN_Out", strResponse)
                m_Response = strResponse
                If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    If bt.psa.v4.Utility.CMessageUtility.SetGroupAbbrList(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrCollection) < iCount Then
                        Exit For
                    End If
                Else
                    m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Next


            For i As Integer = 1 To 5
                ' Fax groups are offset by 100, so pages start at 101, 121, ... 181.
                strRequest = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition><NetworkType>{4}</NetworkType></AppReqGetGroupAbbr>", m_AuthKey, "Fax", (i - 1) * iCount + 1 + 100, iCount, "NW2")
                myLogger.XmlLog("GetGroupAbbr_FaxVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqGetGroupAbbr", iTimeout, iRetry, strRequest)
                myLogger.XmlLog("GetGroupAbbr_FaxVLAN_Out", strResponse)
                m_Response = strResponse
                If bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    If bt.psa.v4.Utility.CMessageUtility.SetGroupAbbrList(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrCollection) < iCount Then
                        Exit For
                    End If
                Else
                    m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
