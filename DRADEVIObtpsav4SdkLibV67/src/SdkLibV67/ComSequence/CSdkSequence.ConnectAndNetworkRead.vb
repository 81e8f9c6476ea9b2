' Reads settings from a device through its XML request interface and copies them into the
' in-memory device model held in m_targetDevice. Connect checks the API version by HTTP and runs
' InitAppReq before it sends a confirm-connect message with the admin password, and DisConnect
' ends the session. The per-item network readers put the session's m_AuthKey into each request,
' log the request and reply, keep the reply in m_Response, and on a fault store it in m_Fault and
' call GetOpenApiError. The grouped readers come in two forms: one runs its reads in a fixed order
' and stops at the first failure, the other appends read names to a list for running later.
Imports System.Collections.Specialized
Imports System.Enum
Imports System.IO
Imports System.Resources
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Data
Imports DRADEVIO.bt.psa.v2.Logger
Imports DRADEVIO.bt.psa.v2.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Fax
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV67.ComSequence

    Partial Public MustInherit Class CSdkSequence

        '----------------------------------------------------------
        'Attribute
        '----------------------------------------------------------

        '----------------------------------------------------------
        'User Authentication
        '----------------------------------------------------------
#Region "User Authentication"
        ''' <summary>
        ''' Refer to Forwarding settings and update 'IsLinkToTsi'
        ''' value in Abbr class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            ' Only raises the two link flags and never clears them, so an entry whose link was
            ' removed keeps its earlier True value. Example: an entry with EditFlag Modified and
            ' AbbrNo 5, where the TSI setting links to 5 and the forwarding setting does not, gets
            ' IsLinkedToTsi True while IsLinkedToForward keeps whatever it held. Entries that are
            ' neither Appended nor Modified are skipped. Any exception returns False, and flags
            ' already set on earlier entries stay set.
            Try
                ' cache value of TSI and Forwarding to variable for easy access
                Dim tsiSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CTsi = _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                ' Both settings are fetched once before the loop, so every entry is checked
                ' against the same two objects.
                Dim forwardingSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CForwarding = _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
                For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr In _
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    ' update only if abbr registrations are modified or newly added
                    If (abbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                        abbr.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                        ' The check is by abbreviation number against the TSI setting as it is
                        ' currently held in the model, not as it is on the device.
                        If (tsiSetting.IsLinkedToAbbr(abbr.AbbrNo)) Then
                            abbr.IsLinkedToTsi = True
                        End If
                        If forwardingSetting.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToForward = True
                        End If
                    End If
                Next
                ' Return success
                Return True
            Catch ex As Exception
                ' Return failure
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Returns True only when all four hold: the simple authentication mode is TrackAccount,
        ''' track mode is without user authentication, isSupportAuthDevice is True, and the auth
        ''' device setting is in printer job store mode. The checks run in that order and the first
        ''' one that fails returns False, so the auth device setting is read only after the other
        ''' three pass.
        ''' </summary>
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return False
            End If
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                Return False
            End If
            If Not Me.isSupportAuthDevice Then
                Return False
            End If
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                Return True
            End If
            Return False
        End Function


        ''' <summary>
        ''' Get file path use to save XML response from server.
        ''' </summary>
        ''' <returns>File path</returns>
        ''' <remarks></remarks>
        Private Function getAttachFileName(ByVal coreName As String) As String
            ' The path joins m_DataFolder, coreName, the host address with dots turned into
            ' underscores, and a number from m_rnd. Example: folder D:\work, coreName GetAbbr and
            ' host a.b.c give D:\work\GetAbbr_a_b_c_ followed by the number and .txt. The number
            ' makes repeated saves for the same host and core name unlikely to share one path,
            ' though two calls can still draw the same value.
            Dim attachPath As String = String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", _
                                                     coreName, _
                m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next())
            Return attachPath
        End Function
#End Region

        '----------------------------------------------------------
        'Prepare
        '----------------------------------------------------------
#Region "Prepare"
        ''' <summary>
        ''' Runs three steps in order and stops at the first failure: the HTTP version check,
        ''' InitAppReq, then the confirm-connect request. m_LastErrorApi names the failing step only
        ''' for the first two; a rejected or failed confirm-connect leaves that field as it was.
        ''' </summary>
        Protected Function Connect(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            'Get OpenApiVersion by HTTP
            If (Not Me.GetOpenApiVersionByHttp) Then
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If

            'Init App Request
            If (Not Me.InitAppReq()) Then
                m_LastErrorApi = "InitAppReq"
                Return False
            End If

            'Is SSL Used
            If (m_Ssl) Then
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                Me.m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
            Else
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                Me.m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
            End If
            ' The password is XML-escaped, so characters such as < or & in it cannot break the
            ' request body.
            Dim _commandReq As String = String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", _
                                                      System.Security.SecurityElement.Escape(Me.m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0
            Dim result As String
            Try
                ' The log copy swaps the password element for asterisks by plain text replacement;
                ' the match works because the same escaped string was put into the request above.
                Me.myLogger.XmlLog("Connect_In", _commandReq.Replace("<Password>" & System.Security.SecurityElement.Escape(Me.m_DeviceManagementInfo.AdminInfo.Password) & "</Password>", "<Password>********</Password>"))
                ' Cleared before sending, so a failed connect does not leave a key from an earlier
                ' session in m_AuthKey.
                m_AuthKey = ""
                result = m_Req.Request("AppReqConfirmConnect", reqType, rid, _commandReq)
                m_Response = result
                myLogger.XmlLog("Connect_Out", m_Response)
                ' A reply that is not an Ack is parsed as a fault into m_Fault before
                ' GetOpenApiError runs; an exception instead returns False with m_Fault untouched.
                If (Not CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Ends the session; unlike Connect it writes nothing to the XML log and does not set
        ''' m_LastErrorApi on failure.
        ''' </summary>
        Protected Function DisConnect() As Boolean
            Dim _commandReq As String = String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>", _
                                                      m_AuthKey, System.Security.SecurityElement.Escape(Me.m_DeviceManagementInfo.AdminInfo.Password))
            Dim reqType As Integer = 0
            Dim rid As Integer = 0


            Try
                ' The request body was built above with the current key, so it still carries the
                ' key even though m_AuthKey is empty from here on, whether the device accepts the
                ' disconnect or not.
                m_AuthKey = ""
                Dim result As String = m_Req.Request("AppReqDisconnect", reqType, rid, _commandReq)
                m_Response = result
                If (Not CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends nothing to the device: it appends read names to appNameList and always returns
        ''' True. The user and track collections are cleared at once, at the point where their reads
        ''' are queued, so the queued GetUserAuthSetting and GetTrackSetting reads start from empty
        ''' collections. The list also names GetPanelPatternSetting, which the no-argument overload
        ''' below does not run.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean

            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")
            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2")
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")
            ' Queued last, matching the place of GetOperationLevelSetting as the last read in the
            ' no-argument overload.
            appNameList.Add("GetOperationLevelSetting") ' Add for Set Bolck External Use feature V55

            Return True
        End Function

        ''' <summary>
        ''' Runs each authentication read in order and stops at the first failure. Only the two
        ''' counter reads set LastError, to GETAUTH_USER_COUNTER and GETAUTH_TRACK_COUNTER; other
        ''' failures leave LastError unchanged here. UpdateCardTypeForMnvZeus5th runs only after
        ''' every read has succeeded.
        ''' </summary>
        Protected Function GetAuthData() As Boolean
            If Not Me.GetAuthCapability Then
                Return False
            End If

            If Not Me.GetDevicePermanentSetting_Authentication Then
                Return False
            End If


            If Not Me.GetDevicePermanentSetting_AuthDevice() Then
                Return False
            End If

            If Not Me.GetConfigFile Then
                Return False
            End If

            If Not Me.GetPublicUserAuthSetting Then
                Return False
            End If

            ' Cleared right before GetUserAuthSetting, so if that read fails the collection is
            ' left empty rather than holding users from an earlier read.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            If Not Me.GetUserAuthSetting Then
                Return False
            End If

            If Not Me.GetUserCounter Then
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            If Not Me.GetUserAuthDataSelect Then
                Return False
            End If

            If Not Me.GetUserAuthDataSelectForCardType2 Then
                Return False
            End If

            ' Cleared right before GetTrackSetting, so a failed track read leaves the collection
            ' empty rather than holding tracks from an earlier read.
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If Not Me.GetTrackSetting Then
                Return False
            End If

            If Not Me.GetTrackCounter Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If
            ' Add for Set Bolck External Use feature V55
            If Not Me.GetOperationLevelSetting() Then
                Return False
            End If

            ' Update 'CardType' for MNV load for Zeus 5th only
            ' Fix problem if user delete the card type from MNV and AdminSetting 
            ' Card type setting still avalible on machine 
            UpdateCardTypeForMnvZeus5th()

            Return True
        End Function

        ''' <summary>
        ''' A mixed form: it queues most reads by name but runs GetAdminPermanentSetting at once
        ''' when m_IsReadedAdminSet is False, returning False with LastError GET_OPTION if that
        ''' fails. When m_IsReadedNetWorkSet is False it hands appNameList to the list overload of
        ''' GetNetworkSetting, which appends the network read names after GetAbbrConfiguration and
        ''' before the program and address names.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean

            'Add for FM XG Pager
            'FM XG Pager
            appNameList.Add("GetAbbrConfiguration")


            ' The admin read runs now rather than being queued, so if it fails the list holds only
            ' GetAbbrConfiguration from this call.
            If Not m_IsReadedAdminSet Then
                If Not Me.GetAdminPermanentSetting Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If


            If Not m_IsReadedNetWorkSet Then
                If Not Me.GetNetworkSetting(appNameList) Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            appNameList.Add("GetProgramPageName")
            appNameList.Add("GetProgramKeyConfiguration")
            appNameList.Add("GetDefault_Send")
            appNameList.Add("GetAbbr")
            appNameList.Add("GetGroupAbbr")
            appNameList.Add("GetProgramKey")
            appNameList.Add("GetAbbrSmime")
            appNameList.Add("GetProgramKeySmime")
            appNameList.Add("GetAbbrPhoto")

            'Add for BT-1582
            appNameList.Add("GetDevicePermanentSetting_Scan")
            ' The two certificate reads queued below are named only in this overload; the
            ' no-argument overload does not run them.
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")
            appNameList.Add("GetExternalCertificateInfo")
            appNameList.Add("GetExternalCertificateDetails")

            Return True
        End Function

        ''' <summary>
        ''' Runs each address-related read in order and stops at the first failure. The admin and
        ''' network reads are skipped when m_IsReadedAdminSet or m_IsReadedNetWorkSet is already
        ''' True, and their failures set LastError to GET_OPTION or GET_NETWORKSETTING; the other
        ''' reads leave LastError unchanged here.
        ''' </summary>
        Protected Function GetAddressData() As Boolean

            'Add for FM XG Pager
            'FM XG Pager
            If Not Me.GetAbbrConfiguration Then
                ' GetAbbrConfiguration runs before the admin and network reads, and its failure
                ' returns False without setting LastError.
                Return False
            End If

            If Not m_IsReadedAdminSet Then
                If Not Me.GetAdminPermanentSetting Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If


            If Not m_IsReadedNetWorkSet Then
                If Not Me.GetNetworkSetting Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If Not Me.GetProgramPageName Then
                Return False
            End If

            If Not Me.GetProgramKeyConfiguration Then
                Return False
            End If

            If Not Me.GetDefault_Send Then
                Return False
            End If

            If Not Me.GetAbbr Then
                Return False
            End If

            If Not Me.GetGroupAbbr Then
                Return False
            End If

            If Not Me.GetProgramKey Then
                Return False
            End If

            ' Get S/MIME info for MFPs
            If Not Me.GetAbbrSmime Then
                Return False
            End If

            If Not Me.GetProgramKeySmime Then
                Return False
            End If

            'Add for BT-1582
            If Not Me.GetDevicePermanentSetting_Scan Then
                Return False
            End If

            If Not Me.GetDevicePermanentSetting_FileListStamp Then
                Return False
            End If

            If Not Me.GetDevicePermanentSetting_HeaderFooterInf Then
                Return False
            End If

            If Not Me.GetAbbrPhoto Then
                Return False
            End If

            ' Runs GetAdminPermanentSetting again without checking m_IsReadedAdminSet, so the
            ' admin settings are read at the end of every pass that gets this far; a failure here
            ' returns False without setting LastError.
            If Not Me.GetAdminPermanentSetting Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Appends the 26 network and device-detail read names in the same order that the
        ''' no-argument overload runs them and always returns True; nothing is read from the device
        ''' here.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As StringCollection) As Boolean

            appNameList.Add("GetNetworkSetting_Bonjour")
            appNameList.Add("GetNetworkSetting_Filtering")
            appNameList.Add("GetNetworkSetting_FtpClient")
            appNameList.Add("GetNetworkSetting_Ftpd")
            appNameList.Add("GetNetworkSetting_Ipp")
            appNameList.Add("GetNetworkSetting_Http")
            appNameList.Add("GetNetworkSetting_Ldap")
            appNameList.Add("GetNetworkSetting_Lpr")
            appNameList.Add("GetNetworkSetting_MailReceive")
            appNameList.Add("GetNetworkSetting_MailReceiveSmtp")
            appNameList.Add("GetNetworkSetting_MailSend")
            appNameList.Add("GetNetworkSetting_NetworkFax")
            appNameList.Add("GetNetworkSetting_Ntp")
            appNameList.Add("GetNetworkSetting_OpenApi")
            appNameList.Add("GetNetworkSetting_RawPort")
            appNameList.Add("GetNetworkSetting_Slp")
            appNameList.Add("GetNetworkSetting_Smime")
            appNameList.Add("GetNetworkSetting_Snmp")
            appNameList.Add("GetNetworkSetting_TcpipGeneral")
            appNameList.Add("GetNetworkSetting_TcpSocket")
            appNameList.Add("GetNetworkSetting_WebService")
            appNameList.Add("GetNetworkSetting_WindowsNetwork")
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")
            appNameList.Add("GetNetworkSetting_SingleSignOnService")

            'Add for BT-1317
            appNameList.Add("GetNetworkSetting_AndroidPanel") 'Set 'AndroidPanel' to android panel object

            Return True
        End Function

        ''' <summary>
        ''' Runs the 26 reads in a fixed order and stops at the first failure. Each failure writes
        ''' one log entry for GetNetworkSetting with False and returns without naming which read
        ''' failed; that shows only in the failing read's own request and reply log entries and any
        ''' fault it stored. A single True entry is logged once all of them succeed.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean

            If Not Me.GetNetworkSetting_Bonjour Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Filtering Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_FtpClient Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Ftpd Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Ipp Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Http Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Ldap Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Lpr Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not Me.GetNetworkSetting_MailReceive Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_MailReceiveSmtp Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_MailSend Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_NetworkFax Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Ntp Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_OpenApi Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_RawPort Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Slp Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_Smime Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not Me.GetNetworkSetting_Snmp Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_TcpipGeneral Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_TcpSocket Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_WebService Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_WindowsNetwork Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetDeviceInfoDetail_WebDav Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetDeviceInfoDetail_FaxSetting Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not Me.GetNetworkSetting_SingleSignOnService() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'Set 'AndroidPanel' to android panel object
            If Not Me.GetNetworkSetting_AndroidPanel() Then
                log("GetNetworkSetting", False)
                Return False
            End If


            log("GetNetworkSetting", True)

            Return True
        End Function

        ''' <summary>
        ''' Pattern shared by every per-item network reader below: the RequestItem element picks
        ''' which part of the device detail is asked for, and the session's m_AuthKey goes into
        ''' OperatorInfo. On an Ack the reply is parsed by the matching CMessageUtility setter into
        ''' the NetworkSetting of m_targetDevice; otherwise the fault is stored in m_Fault and
        ''' GetOpenApiError runs. An exception returns False with no fault stored.
        ''' </summary>
        Public Function GetNetworkSetting_Bonjour() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Bonjour_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", result)

                ' m_Response is set before the Ack check, so it holds the raw reply even when the
                ' read fails.
                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Filtering item; it runs second in GetNetworkSetting, so its failure stops the
        ''' sequence before FtpClient is read.
        ''' </summary>
        Public Function GetNetworkSetting_Filtering() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Filtering_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_Filtering_Out", result)

                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the FtpClient item; a fault or exception here stops GetNetworkSetting before Ftpd
        ''' is read.
        ''' </summary>
        Public Function GetNetworkSetting_FtpClient() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_FtpClient_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", result)

                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Ftpd item; a fault or exception here stops GetNetworkSetting before Ipp is
        ''' read.
        ''' </summary>
        Public Function GetNetworkSetting_Ftpd() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Ftpd_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", result)

                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Ipp item; a fault or exception here stops GetNetworkSetting before Http is
        ''' read.
        ''' </summary>
        Public Function GetNetworkSetting_Ipp() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Ipp_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_Ipp_Out", result)

                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Http item; a fault or exception here stops GetNetworkSetting before Ldap is
        ''' read.
        ''' </summary>
        Public Function GetNetworkSetting_Http() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Http_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_Http_Out", result)

                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Http(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Ldap item; a fault or exception here stops GetNetworkSetting before Lpr is
        ''' read.
        ''' </summary>
        Public Function GetNetworkSetting_Ldap() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Ldap_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_Ldap_Out", result)

                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Lpr item; a fault or exception here stops GetNetworkSetting before MailReceive
        ''' is read, and the log entries keyed GetNetworkSetting_Lpr_In and _Out hold the request
        ''' and reply for tracing it.
        ''' </summary>
        Public Function GetNetworkSetting_Lpr() As Boolean
            Dim _commandReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim reqType As Integer = 0
            Dim rid As Integer = 0

            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Lpr_In", _commandReq)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqType, rid, _commandReq)
                Me.myLogger.XmlLog("GetNetworkSetting_Lpr_Out", result)

                m_Response = result
                If (CMessageUtility.IsAck(result, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(result, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region 'Prepare

    End Class

End Namespace
