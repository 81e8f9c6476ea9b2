' Reads the device's permanent settings (stamp file list, fax, header/footer, network fax,
' Internet fax) and its user authentication data through XML requests, and writes user and track
' counters back. Each public method follows the same pattern. It builds the request with m_AuthKey
' and logs both the request and the response. It sends the request through m_Req.Request and keeps
' the raw reply in m_Response. On an ack, CMessageUtility parses the reply into
' m_targetDevice.DeviceDataB02. Otherwise the fault goes into m_Fault and GetOpenApiError is
' called. The protected predicates read authentication settings already held in that model, so
' those settings decide whether the user and track calls send anything at all.
Imports System.Security.Permissions


Imports System.Xml.Serialization
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.MFPScan
Imports DRADEVIO.bt.psa.v4.DataObjectV422.MFPPrt
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV422.MFPNotice
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Maintenance
Imports DRADEVIO.bt.psa.v4.DataObjectV422.OpePanel
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Common.Stamp
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Common.User
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.ValueUtil
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.DataConvertV422
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV422.ComSequence
Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' Requests a single page of the stamp file list: an OffsetList range that starts at 1 with
    ''' length 8, so at most the first eight entries are requested and no further pages are fetched.
    ''' On an ack the list is parsed into PermanentSetting.FileListStamp. A parse failure, a fault
    ''' or an exception all give False.
    ''' </summary>
    Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
        Dim result As Boolean
        Dim iStartMax As Integer = 1
        Dim iLengthMax As Integer = 8
        Dim sRequest As String
        ' The auth key is concatenated into the XML as is, so any markup characters in it would
        ' change the structure of the request.
        sRequest = _
            "<AppReqGetFileInfo>" & _
             "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
             "</OperatorInfo>" & _
             "<RequestItem>Stamp</RequestItem>" & _
             "<ObtainCondition>" & _
              "<Type>OffsetList</Type>" & _
              "<OffsetRange>" & _
               "<Start>" & CStr(iStartMax) & "</Start>" & _
               "<Length>" & CStr(iLengthMax) & "</Length>" & _
              "</OffsetRange>" & _
             "</ObtainCondition>" & _
            "</AppReqGetFileInfo>"
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 0
        Try
            ' The request is logged before sending and the reply right after, so the raw exchange
            ' is recorded even when parsing later fails or throws.
            myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", sRequest)
            Dim sResponse As String = _
                m_Req.Request("AppReqGetFileInfo", iResID, iTimeOut, sRequest)
            myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", sResponse)
            ' m_Response is overwritten by every request in these methods, so it always holds the
            ' reply to the most recent call.
            m_Response = sResponse
            If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("GetFileInfStamp", True)
                ' A False from the parser returns at once, skipping the success path even though
                ' the device acknowledged the request.
                If Not CMessageUtility.SetFileListStamp( _
                    sResponse, _
                     m_MessageNamespace, _
                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) Then

                    Return False
                End If
            Else
                ' On a non-ack reply the fault is extracted before GetOpenApiError runs; unlike
                ' the fax getter, LastError is left unchanged here.
                m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                GetOpenApiError()
                log("GetFileInfStamp", False)
                Return False
            End If
            result = True
        Catch ex As Exception
            log("GetFileInfStamp", False)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Get Fax of Basic Setting
    ''' </summary>
    ''' 
    ''' <pa>
    ''' </pa>
    ''' <r>
    ''' Boolean : True or False
    ''' </r>
    ''' 
    Public Function GetDevicePermanentSetting_Fax() As Boolean
        ' Uses the same pattern with AppReqGetDevicePermanentSetting and RequestItem Fax, and the
        ' reply is parsed into PermanentSetting.Fax.
        Dim result As Boolean
        Dim sRequest As String
        sRequest = _
            "<AppReqGetDevicePermanentSetting>" & _
             "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
             "</OperatorInfo>" & _
             "<RequestItem>Fax</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>"
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", sRequest)
            Dim sResponse As String = _
                m_Req.Request("AppReqGetDevicePermanentSetting", iResID, iTimeOut, sRequest)
            myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", sResponse)
            m_Response = sResponse
            If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("GetFaxSetting", True)
                If Not CMessageUtility.SetFax( _
                    sResponse, _
                     m_MessageNamespace, _
                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) Then

                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                GetOpenApiError()
                log("GetFaxSetting", False)
                ' In these methods LastError is set on a fault only here (to GET_OPTION) and in
                ' GetUserCounter.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            result = True
        Catch ex As Exception
            log("GetFaxSetting", False)
            result = False
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Fetches the HeaderFooter item, parses it into PermanentSetting.HeaderFooterInf, and then
    ''' reconciles it with Address.ProgramKeyCollection. That check sees whatever program keys are
    ''' loaded at the time of the call.
    ''' </summary>
    Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
        Dim result As Boolean
        Dim sRequest As String
        sRequest = _
            "<AppReqGetDevicePermanentSetting>" & _
             "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
             "</OperatorInfo>" & _
             "<RequestItem>HeaderFooter</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>"
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", sRequest)
            Dim sResponse As String = _
                m_Req.Request("AppReqGetDevicePermanentSetting", iResID, iTimeOut, sRequest)
            myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", sResponse)
            m_Response = sResponse
            If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("GetHeaderFooterInf", True)
                If Not CMessageUtility.SetHeaderFooterInf( _
                    sResponse, _
                     m_MessageNamespace, _
                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) Then
                    ' A parse failure returns before the consistency check, so the program keys
                    ' are not touched in that case.
                    Return False
                End If

                ' Keep Program Key and Header/Footer settings consistent
                CMessageUtility.CheckHeaderHooterEnable( _
                 m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, _
                 m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
            Else
                m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                GetOpenApiError()
                log("GetHeaderFooterInf", False)
                Return False
            End If
            result = True
        Catch ex As Exception
            log("GetHeaderFooterInf", False)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Get NetworkFax of Basic Setting
    ''' </summary>
    '''     
    ''' <pa>
    ''' </pa>
    ''' <r>
    ''' Boolean : True or False
    ''' </r>    
    ''' 
    Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
        ' Fetches the NetworkFax item into NetworkFaxPermanentInf and then derives two support
        ' flags in DeviceDetailInfo.SupportFunction from the parsed fax types.
        Dim result As Boolean
        Dim sRequest As String
        sRequest = _
            "<AppReqGetDevicePermanentSetting>" & _
             "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
             "</OperatorInfo>" & _
             "<RequestItem>NetworkFax</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>"
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", sRequest)
            Dim sResponse As String = _
                m_Req.Request("AppReqGetDevicePermanentSetting", iResID, iTimeOut, sRequest)
            myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", sResponse)
            m_Response = sResponse
            If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("GetFaxSetting", True)
                If Not CMessageUtility.SetNetworkFax( _
                    sResponse, _
                     m_MessageNamespace, _
                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) Then

                    Return False
                End If

                ' Both branches assign the flag, so every ack overwrites any earlier value: a
                ' device reporting the IP address fax type gets IsSupportIpAddressFax True, and
                ' one that does not gets False.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax = True Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                Else
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                End If

                ' The SIP fax type maps onto IsSupportSipAdapter in the same way, again
                ' overwriting the flag on every successful read.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                Else
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                End If

            Else
                ' On a fault the two support flags are not assigned, so they keep their previous
                ' values.
                m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                GetOpenApiError()
                log("GetFaxSetting", False)
                Return True
            End If
            result = True
        Catch ex As Exception
            log("GetFaxSetting", False)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Get IFax of Basic Setting
    ''' </summary>
    ''' 
    ''' <pa>
    ''' </pa>
    ''' <r>
    ''' Boolean : True or False
    ''' </r>
    ''' 
    Public Function GetDevicePermanentSetting_IFax() As Boolean
        Dim result As Boolean
        ' When isSupportInternetFax reports no support, no request is sent and True is returned,
        ' so an unsupported feature counts as success for the caller.
        If Not isSupportInternetFax() Then Return True

        Dim sRequest As String
        ' The request item here is spelled Ifax, and the parsed result goes into
        ' PermanentSetting.Ifax.
        sRequest = _
            "<AppReqGetDevicePermanentSetting>" & _
             "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
             "</OperatorInfo>" & _
             "<RequestItem>Ifax</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>"
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", sRequest)
            Dim sResponse As String = _
                m_Req.Request("AppReqGetDevicePermanentSetting", iResID, iTimeOut, sRequest)
            myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", sResponse)
            m_Response = sResponse
            If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("GetFaxSetting", True)
                If Not CMessageUtility.SetIFax( _
                    sResponse, _
                     m_MessageNamespace, _
                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) Then

                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                GetOpenApiError()
                log("GetFaxSetting", False)
                Return False
            End If
            result = True
        Catch ex As Exception
            log("GetFaxSetting", False)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' True only when SimpleAuthenticateMode is exactly UserAuthAndTrack; every other mode gives
    ''' False.
    ''' </summary>
    Protected Function isSupportUserAuthAndTrack() As Boolean
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' True only for an AuthType of exactly "Device" or "Server". String.Equals compares ordinally
    ''' and is case-sensitive, so "device" gives False. This result gates the user list, user
    ''' counter reads and user counter writes.
    ''' </summary>
    Protected Function isSupportUser() As Boolean
        Dim sAuthType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
        If sAuthType.Equals("Device") Then
            Return True
        End If
        If sAuthType.Equals("Server") Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Gives False for the UserAuth and TrackAccount modes and True for every other mode. If
    ''' reading the setting throws, it also gives False.
    ''' </summary>
    Protected Function isSupportPublicUser() As Boolean
        Try
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return False
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case Else
                    Return True
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives True only when DeviceAuthMethod is "BiometricAuth" or "CardAuth"; a null, empty or any
    ''' other value gives False.
    ''' </summary>
    Protected Function isSupportAuthDevice() As Boolean
        Select Case m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Case Nothing
                Return False
            Case ""
                Return False
            Case "BiometricAuth"
                Return True
            Case "CardAuth"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Returns the stored AuthDataType as is, without checking whether an auth device method is
    ''' configured.
    ''' </summary>
    Protected Function GetAuthDataType() As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
    End Function

    ''' <summary>
    ''' Returns the data type of the second card setting, taken from AuthDataCardType2, again
    ''' without checking the auth method.
    ''' </summary>
    Protected Function GetAuthDataType2() As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
    End Function

    ''' <summary>
    ''' Narrower than isSupportAuthDevice: True only for "BiometricAuth".
    ''' </summary>
    Protected Function isSupportAuthDeviceBiometric() As Boolean
        Select Case m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Case Nothing
                Return False
            Case ""
                Return False
            Case "BiometricAuth"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True only for "CardAuth"; biometric, empty or unknown methods give False.
    ''' </summary>
    Protected Function isSupportAuthDeviceCard() As Boolean
        Select Case m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Case Nothing
                Return False
            Case ""
                Return False
            Case "CardAuth"
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' The card type is read from CardAuthSetting only when the method is "CardAuth". Every other
    ''' method, biometric included, gives an empty string, so callers cannot tell "no card
    ''' authentication" apart from a card type that is itself empty.
    ''' </summary>
    Protected Function getCardType() As String
        Select Case m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Case Nothing
                Return ""
            Case ""
                Return ""
            Case "BiometricAuth"
                Return ""
            Case "CardAuth"
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Uses the same selection as getCardType, but returns CardAuthSetting.CardType2.
    ''' </summary>
    Protected Function getCardType2() As String
        Select Case m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Case Nothing
                Return ""
            Case ""
                Return ""
            Case "BiometricAuth"
                Return ""
            Case "CardAuth"
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Any TrackType other than exactly "None" counts as tracking enabled, including "Password".
    ''' This gates SetTrackCounter.
    ''' </summary>
    Protected Function isSupportTrack() As Boolean
        Dim sTrackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
        If sTrackType.Equals("None") Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True only for a TrackType of exactly "Password"; any other value, including "None", gives
    ''' False.
    ''' </summary>
    Protected Function isTrackTypePasswordOnly() As Boolean
        Dim sTrackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
        If sTrackType.Equals("Password") Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Pages through the user list in blocks of 100 and parses each page into
    ''' Authentication.UserCollection. When isSupportUser is False it returns True without sending
    ''' anything.
    ''' </summary>
    Public Function GetUserAuthSetting() As Boolean
        If Not isSupportUser() Then Return True
        Dim result As Boolean
        Dim iResID As Integer = 0
        ' These list and counter calls pass 1000 as the timeout argument, whereas the
        ' single-setting getters above pass 0.
        Dim iTimeOut As Integer = 1000
        Dim iLengthMax As Integer = 100
        Dim sRequest As String
        Dim sResponse As String
        Dim iListNum As Integer
        Dim iRetryCount As Integer
        Try
            ' The loop counter serves as the page number: page n requests Start = (n - 1) * 100 +
            ' 1, giving 1, 101, 201 and so on. At most 10 pages are requested, so entries beyond
            ' offset 1000 are never fetched.
            For iRetryCount = 1 To 10
                ' The request is rebuilt on each pass because only the Start offset changes from
                ' page to page.
                sRequest = _
                "<AppReqGetUserAuthSetting>" & _
                 "<OperatorInfo>" & _
                  "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                 "</OperatorInfo>" & _
                  "<UserListCondition>" & _
                    "<UserType>User</UserType>" & _
                    "<ObtainCondition>" & _
                        "<Type>OffsetList</Type>" & _
                        "<OffsetRange>" & _
                          "<Start>" & CStr((iRetryCount - 1) * iLengthMax + 1) & "</Start>" & _
                          "<Length>" & CStr(iLengthMax) & "</Length>" & _
                        "</OffsetRange>" & _
                    "</ObtainCondition>" & _
                    "<BackUp>true</BackUp>" & _
                    "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                  "</UserListCondition>" & _
                "</AppReqGetUserAuthSetting>"

                myLogger.XmlLog("GetUserAuthSetting_In", sRequest)
                sResponse = _
                    m_Req.Request("AppReqGetUserAuthSetting", iResID, iTimeOut, sRequest)
                myLogger.XmlLog("GetUserAuthSetting_Out", sResponse)
                m_Response = sResponse
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ' The count returned by SetUserList is taken as the number of entries in this
                    ' page, and it decides whether another page is needed.
                    iListNum = CMessageUtility.SetUserList( _
                        sResponse, _
                         m_MessageNamespace, _
                         m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                    log("GetUserAuthSetting", True)
                    ' A short page ends the paging. For example, 250 users arrive as 100, 100 and
                    ' 50, and the loop stops after the third request. With exactly 100 users, a
                    ' second request returns 0 and the loop stops then.
                    If iListNum < iLengthMax Then Exit For
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                    GetOpenApiError()
                    log("GetUserAuthSetting", False)
                    ' A fault on any page returns False at once. Pages already handed to
                    ' SetUserList are not rolled back.
                    Return False
                End If
            Next
            result = True
        Catch ex As Exception
            log("GetUserAuthSetting", False)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reads the per-user counters page by page and matches them to users already in
    ''' UserCollection. It therefore relies on that collection being filled beforehand, for example
    ''' by GetUserAuthSetting.
    ''' </summary>
    Public Function GetUserCounter() As Boolean
        If Not isSupportUser() Then Return True
        Dim result As Boolean
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim ht As Hashtable
        Dim iLengthMax As Integer = 100
        Dim sRequest As String
        Dim sResponse As String
        Dim iListNum As Integer
        Dim i As Integer
        Dim iRetryCount As Integer

        ' The table maps each user's AuthNo to its position in UserCollection and is passed to
        ' SetUserCounter for matching. If the collection is empty, the table is empty too.
        ht = New Hashtable
        Try
            For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                ' Assigning through Item overwrites an existing key, so if two users share an
                ' AuthNo the later position wins.
                ht.Item(m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo) = CType(i, Integer)
            Next

            ' Pages the same way as the user list: Start values 1, 101, 201 and so on, in blocks
            ' of 100, with at most 10 requests.
            For iRetryCount = 1 To 10
                sRequest = _
                "<AppReqGetAuthCounter>" & _
                 "<OperatorInfo>" & _
                  "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                 "</OperatorInfo>" & _
                   "<UserCounterListCondition>" & _
                    "<UserType>User</UserType>" & _
                    "<ObtainCondition>" & _
                        "<Type>OffsetList</Type>" & _
                        "<OffsetRange>" & _
                          "<Start>" & CStr((iRetryCount - 1) * iLengthMax + 1) & "</Start>" & _
                          "<Length>" & CStr(iLengthMax) & "</Length>" & _
                        "</OffsetRange>" & _
                    "</ObtainCondition>" & _
                  "</UserCounterListCondition>" & _
                "</AppReqGetAuthCounter>"

                myLogger.XmlLog("GetUserCounter_In", sRequest)
                sResponse = _
                    m_Req.Request("AppReqGetAuthCounter", iResID, iTimeOut, sRequest)
                myLogger.XmlLog("GetUserCounter_Out", sResponse)
                m_Response = sResponse
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    iListNum = CMessageUtility.SetUserCounter( _
                        sResponse, _
                         m_MessageNamespace, _
                         m_targetDevice.DeviceDataB02.Authentication.UserCollection, ht)
                    log("GetUserCounter", True)
                    ' Stops when a page holds fewer than 100 entries, by the same rule as
                    ' GetUserAuthSetting.
                    If iListNum < iLengthMax Then Exit For
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                    GetOpenApiError()
                    ' A counter fault also sets LastError to GETAUTH_USER_COUNTER, after
                    ' GetOpenApiError has run.
                    LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    log("GetUserCounter", False)
                    Return False
                End If
            Next
            result = True
        Catch ex As Exception
            log("GetUserCounter", False)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends one AppReqSetAuthCounter request per user, in collection order. The first failure
    ''' stops the loop, so users before it have already been written and later ones are not sent. An
    ''' empty collection sends nothing and returns True, as does an unsupported auth type.
    ''' </summary>
    Public Function SetUserCounter(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
        If Not isSupportUser() Then Return True
        Dim result As Boolean
        Dim i As Integer
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim sRequest As String
        Dim sResponse As String
        Dim sUserCounter As String

        Try
            For i = 0 To _UserInfoCollection.Count - 1
                Dim userinfo As Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)
                ' The counter XML fragment built from the user is inserted into the request as is,
                ' after the LockKey element.
                sUserCounter = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(i))
                sRequest = _
                "<AppReqSetAuthCounter>" & _
                 "<OperatorInfo>" & _
                  "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<BackUp>true</BackUp>" & _
                 "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                 "<LockKey>" & m_LockKey & "</LockKey>" & _
                  sUserCounter & _
                "</AppReqSetAuthCounter>"
                myLogger.XmlLog("SetUserCounter_In", sRequest)
                sResponse = _
                    m_Req.Request("AppReqSetAuthCounter", iResID, iTimeOut, sRequest)
                myLogger.XmlLog("SetUserCounter_Out", sResponse)
                m_Response = sResponse

                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ' Success and failure log entries carry the user's name, so a partial run
                    ' shows which user it stopped at.
                    log("SetUserCounter", True, userinfo.AuthUserSetting.UserName)
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                    GetOpenApiError()
                    log("SetUserCounter", False, userinfo.AuthUserSetting.UserName)
                    Return False
                End If
                userinfo = Nothing
            Next
            result = True
        Catch ex As Exception
            ' If an exception occurs, "Exception" is logged in place of a user name, so the
            ' failing user is not identified in the log.
            log("SetUserCounter", False, "Exception")
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Writes track counters one request per track, following the same pattern and
    ''' stop-at-first-failure rule as SetUserCounter. It is gated by isSupportTrack, so a TrackType
    ''' of "None" returns True without sending.
    ''' </summary>
    Public Function SetTrackCounter(ByVal _TrackInfoCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
        If Not isSupportTrack() Then Return True
        Dim result As Boolean
        Dim i As Integer
        Dim iResID As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim sRequest As String
        Dim sResponse As String
        Dim sTrackCounter As String

        Try
            For i = 0 To _TrackInfoCollection.Count - 1
                Dim Trackinfo As Device.UserAuth.CTrackInfo = _TrackInfoCollection.Item(i)
                ' The counter fragment for each track is built from that track's info and inserted
                ' into the request as is.
                sTrackCounter = CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(i))
                sRequest = _
                "<AppReqSetTrackCounter>" & _
                 "<OperatorInfo>" & _
                  "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<BackUp>true</BackUp>" & _
                 "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                 "<LockKey>" & m_LockKey & "</LockKey>" & _
                  sTrackCounter & _
                "</AppReqSetTrackCounter>"
                myLogger.XmlLog("SetTrackCounter_In", sRequest)
                sResponse = _
                    m_Req.Request("AppReqSetTrackCounter", iResID, iTimeOut, sRequest)
                myLogger.XmlLog("SetTrackCounter_Out", sResponse)
                m_Response = sResponse

                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("SetTrackCounter", True, Trackinfo.TrackSetting.TrackName)
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' The failure log names the track, so the entries show how far the sequence
                    ' got before it stopped.
                    log("SetTrackCounter", False, Trackinfo.TrackSetting.TrackName)
                    Return False
                End If
                Trackinfo = Nothing
            Next
            result = True
        Catch ex As Exception
            log("SetTrackCounter", False, "Exception")
            result = False
        End Try
        Return result
    End Function

End Class
End Namespace
