' Decides which device-setting sections changed by comparing two snapshots, m_BeforeDeviceData and
' m_AfterDeviceData, section by section with Equals. It also sends OpenAPI XML requests through
' m_Req to read or write single settings on the target device. Every request method logs the
' outgoing and incoming XML and stores the raw reply in m_Response. On a reply that is not an
' acknowledgement, it parses the fault into m_Fault and passes it to GetOpenApiError, which copies
' the details into the LastOapError fields for the caller to inspect. The two detail reads fill
' DeviceDataB02 of m_targetDevice, the three writes build their payload from DeviceData, and small
' helpers handle biometric template sizes, IPv6 literals and box names cut to 20 Shift-JIS bytes.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataConvertV23.Utility.FunctionUtility
Imports DRADEVIO.bt.psa.v4.DataConvertV67.VBUtility
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "#Member"

        '----------*
        '* Member 
        '----------*

#End Region
#Region "#For DeviceFunctionSettings"

#End Region
#Region "#If isModified"

        ''' <summary>
        '''  Operation setting if this item is changed
        ''' </summary>
        Protected Function isModifiedAdminPermanentSetting() As Boolean
            ' Each isModified function compares one section of the before snapshot with the same
            ' section of the after snapshot and returns True when they differ. The answer depends
            ' entirely on how that section type defines Equals. The before section must not be
            ' Nothing, or the Equals call throws a NullReferenceException.
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CAdmin
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CAdmin = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            ' Reads the general device information from DeviceDetailInfo rather than
            ' PermanentSetting, so a change here is not reported by any of the PermanentSetting
            ' checks.
            Dim beforeObject As DataObjectV67.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = Me.m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedFaxSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CPermanentFax
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CPermanentFax = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedPowerSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CPower
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CPower = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedScanSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CScan
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CScan = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CWorkingDaySetting
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CWorkingDaySetting = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CReferLicenceSetting
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CReferLicenceSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedNetworkSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting
            ' Compares the whole network setting in one call, so a change in any single protocol
            ' returns True; the overload taking ENetworkKind narrows the test to one protocol.
            Dim beforeObject As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Return Not (beforeObject.Equals(beforeAfter))
        End Function
        Protected Function isModifiedPanelSetting() As Boolean
            'ボタン登録順は特殊処理では正常に行われないためApplicatonKeyのチェックへ統合されました
            Dim beforeAfterApplicationKey As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CApplicationKey
            ' The application key is compared first and a difference returns True at once, so the
            ' soft key list below is only examined when the application keys are equal.
            Dim beforeObjectApplicationKey As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CApplicationKey = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            beforeAfterApplicationKey = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            If (Not (beforeObjectApplicationKey.Equals(beforeAfterApplicationKey))) Then
                Return True
            End If
            '個別ボタン登録順をチェックするため、比較対象として追加
            Dim beforeAfterSoftKeyList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSoftKeyCollection
            ' Reached only when the application keys match; a change in the soft key list alone
            ' still marks the panel as modified, and whether a pure reordering counts depends on
            ' the collection's Equals.
            Dim beforeObjectSoftKeyList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSoftKeyCollection = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
            beforeAfterSoftKeyList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
            Return Not (beforeObjectSoftKeyList.Equals(beforeAfterSoftKeyList))

        End Function

        'OpenApiアプリ一覧の変更を追加
        Protected Function isModifiedOpenapiAppList() As Boolean
            Dim beforeAfterOpenapiAppList As DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppList
            ' Reads from OpenapiAppSetting under the panel, which isModifiedPanelSetting does not
            ' compare, so a change to the app list is reported only by this function.
            Dim beforeObjectOpenapiAppList As DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            beforeAfterOpenapiAppList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Return Not (beforeObjectOpenapiAppList.Equals(beforeAfterOpenapiAppList))
        End Function

        'OpenApiグループ一覧の変更を追加
        Protected Function isModifiedOpenapiAppGroupList() As Boolean
            Dim beforeAfterOpenapiAppGroupList As DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppGroupList
            ' Compares only the group list of OpenapiAppSetting; a change confined to the app list
            ' leaves this returning False.
            Dim beforeObjectOpenapiAppGroupList As DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppGroupList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            beforeAfterOpenapiAppGroupList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Return Not (beforeObjectOpenapiAppGroupList.Equals(beforeAfterOpenapiAppGroupList))
        End Function

        'グループ別表示アプリ設定を追加
        Protected Function isModifiedGroupAffiliationAppList() As Boolean
            Dim beforeAfterGropAffiliation As DataObjectV67.Device.AdminSetting.Permanent.CGroupAffiliationAppList
            ' Compares the per-group app assignment under the panel, separate from both the
            ' OpenAPI app and group lists.
            Dim beforeObjectGropAffiliation As DataObjectV67.Device.AdminSetting.Permanent.CGroupAffiliationAppList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            beforeAfterGropAffiliation = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Return Not (beforeObjectGropAffiliation.Equals(beforeAfterGropAffiliation))
        End Function

        Protected Function isModifiedPanelTopMenuList() As Boolean
            Dim beforeAfterCPanelTopMenuList As DataObjectV67.Device.AdminSetting.Permanent.CPanelTopMenuList
            ' The top menu list is also outside the panel check above, so it needs its own call to
            ' detect changes.
            Dim beforeObjectCPanelTopMenuList As DataObjectV67.Device.AdminSetting.Permanent.CPanelTopMenuList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            beforeAfterCPanelTopMenuList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Return Not (beforeObjectCPanelTopMenuList.Equals(beforeAfterCPanelTopMenuList))
        End Function

        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting
            ' Both snapshots' full network settings are fetched once; the Select Case then
            ' compares only the sub-object selected by kind.
            Dim beforeObject As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            ' Example: kind = ENetworkKind.Ldap compares only the two Ldap objects, so a change
            ' made only to Snmp returns False here. OpenApi, Filtering and SingleSignOn map to
            ' properties with different names: OpenApiSetting, IPFiltering and
            ' SingleSignOnService.
            Select Case kind
                Case ENetworkKind.Snmp
                    Return Not (beforeObject.Snmp.Equals(beforeAfter.Snmp))

                Case ENetworkKind.TcpipGeneral
                    Return Not (beforeObject.TcpipGeneral.Equals(beforeAfter.TcpipGeneral))

                Case ENetworkKind.Lpr
                    Return Not (beforeObject.Lpr.Equals(beforeAfter.Lpr))

                Case ENetworkKind.RawPort
                    Return Not (beforeObject.RawPort.Equals(beforeAfter.RawPort))

                Case ENetworkKind.Ipp
                    Return Not (beforeObject.Ipp.Equals(beforeAfter.Ipp))

                Case ENetworkKind.Ftpd
                    Return Not (beforeObject.Ftpd.Equals(beforeAfter.Ftpd))

                Case ENetworkKind.FtpClient
                    Return Not (beforeObject.FtpClient.Equals(beforeAfter.FtpClient))

                Case ENetworkKind.Http
                    Return Not (beforeObject.Http.Equals(beforeAfter.Http))

                Case ENetworkKind.MailSend
                    Return Not (beforeObject.MailSend.Equals(beforeAfter.MailSend))

                Case ENetworkKind.MailReceive
                    Return Not (beforeObject.MailReceive.Equals(beforeAfter.MailReceive))

                Case ENetworkKind.Slp
                    Return Not (beforeObject.Slp.Equals(beforeAfter.Slp))

                Case ENetworkKind.Ldap
                    Return Not (beforeObject.Ldap.Equals(beforeAfter.Ldap))

                Case ENetworkKind.Ssl
                    Return Not (beforeObject.Ssl.Equals(beforeAfter.Ssl))

                Case ENetworkKind.OpenApi
                    Return Not (beforeObject.OpenApiSetting.Equals(beforeAfter.OpenApiSetting))

                Case ENetworkKind.Filtering
                    Return Not (beforeObject.IPFiltering.Equals(beforeAfter.IPFiltering))

                Case ENetworkKind.Ntp
                    Return Not (beforeObject.Ntp.Equals(beforeAfter.Ntp))

                Case ENetworkKind.WindowsNetwork
                    Return Not (beforeObject.WindowsNetwork.Equals(beforeAfter.WindowsNetwork))

                Case ENetworkKind.TcpSocket
                    Return Not (beforeObject.TcpSocket.Equals(beforeAfter.TcpSocket))

                Case ENetworkKind.Bonjour
                    Return Not (beforeObject.Bonjour.Equals(beforeAfter.Bonjour))

                Case ENetworkKind.MailReceiveSmtp
                    Return Not (beforeObject.MailReceiveSmtp.Equals(beforeAfter.MailReceiveSmtp))

                Case ENetworkKind.Smime
                    Return Not (beforeObject.Smime.Equals(beforeAfter.Smime))

                Case ENetworkKind.WebDav
                    Return Not (beforeObject.WebDav.Equals(beforeAfter.WebDav))

                Case ENetworkKind.WebService
                    Return Not (beforeObject.WebService.Equals(beforeAfter.WebService))

                Case ENetworkKind.SingleSignOn
                    Return Not (beforeObject.SingleSignOnService.Equals(beforeAfter.SingleSignOnService))

            End Select

            ' Any ENetworkKind value without a Case above falls through to here and is reported as
            ' unchanged.
            Return False


        End Function
        Protected Function isModifiedTsiSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CTsi
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CTsi = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            ' Compares the Tsi section of the permanent settings on its own.
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Return Not (beforeObject.Equals(beforeAfter))
        End Function

        Protected Function isModifiedProgramPageName() As Boolean
            Dim beforeAfter As DataObjectV67.Device.Address.Parameter.CProgramPageNameInf
            Dim beforeObject As DataObjectV67.Device.Address.Parameter.CProgramPageNameInf = Me.m_BeforeDeviceData.Address.ProgramPageNameInf
            ' Unlike the other checks, this compares a section of the Address data, not of
            ' DeviceAdminSetting.
            beforeAfter = Me.m_AfterDeviceData.Address.ProgramPageNameInf
            Return Not beforeObject.Equals(beforeAfter)
        End Function
        '手差しの詳細設定を追加
        Protected Function isModifiedCommonPaperHandlingSetting() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.CCommonPaperHandling
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.CCommonPaperHandling = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            ' Compares the common paper-handling section of the permanent settings as one object.
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            Return Not beforeObject.Equals(beforeAfter)

        End Function

#End Region

        '-------------------*
        '* GetLastOpenApiError 
        '-------------------*
        Protected Function GetLastOpenApiError() As Boolean
            '-----------------*
            '* Check fault 
            '-----------------*
            If Not Me.m_Fault Is Nothing Then
                ' Assumes m_Fault.detail and its Result are set; if either is Nothing this line
                ' throws and the exception reaches the caller. When m_Fault is Nothing, the
                ' LastOapError fields are left untouched and may still hold an earlier fault's
                ' values.
                Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
                'エラー情報がfaultcodeではなくerrorDetailsに移行のため、ここでも追加
                Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                ' The True flag records that a fault was present, and the error details are passed
                ' along as the extra log argument.
                Me.log("GetLastOpenApiErrorWithErrorCode", True, Me.LastOapError_ErrorDetails)

            Else
                'Loggingのみ
                Me.log("GetLastOpenApiError", False)
                ' False means no fault was recorded; True below means the LastOapError fields now
                ' reflect the current m_Fault.
                Return False
            End If
            Return True

        End Function

        Private Shared Function IsV6Address(ByVal source As String) As Boolean
            Dim parsedAddress As System.Net.IPAddress

            Try
                ' Gives the variable a value before TryParse overwrites it through its output
                ' argument.
                parsedAddress = System.Net.IPAddress.None
                If (System.Net.IPAddress.TryParse(source, parsedAddress)) Then
                    If (parsedAddress.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6) Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As System.Exception
                Return False
            End Try

        End Function

        '-------------------*
        '* GetOpenApiError 
        '-------------------*
        Protected Function GetOpenApiError() As Boolean


            '-----------------*
            '* Check fault 
            '-----------------*
            If Not Me.m_Fault Is Nothing Then
                ' Copies the same two fields as GetLastOpenApiError; the difference is the richer
                ' log entry below.
                Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
                'エラー情報がfaultcodeではなくerrorDetailsに移行のため、ここでも追加
                Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                ' ErrorDescription may be Nothing, so it defaults to an empty string and the log
                ' call always receives a String.
                Dim errorDescription As String = ""
                If Not Me.m_Fault.detail.Result.ErrorDescription Is Nothing Then
                    errorDescription = Me.m_Fault.detail.Result.ErrorDescription
                End If
                ' The request methods in this file call this variant after GetFault, so this is
                ' the entry that carries faultcode, error details and description for every failed
                ' request.
                Me.log("GetOpenApiErrorWithErrorDetails", True, Me.m_Fault.faultcode, Me.LastOapError_ErrorDetails, errorDescription)
            Else
                'Loggingのみ
                Me.log("GetLastOpenApiError", False)
                Return False
            End If
            Return True

        End Function

#Region "#NowExcutingStatusイベント"
#End Region
#Region "#NetworkEdit用"

        ''' <summary>
        ''' Compares the operation level between the two snapshots. WriteOperationLevelSetting sends
        ''' the section from m_targetDevice.DeviceData instead, not from the after snapshot used
        ''' here.
        ''' </summary>
        Protected Function isModifiedOperationLevel() As Boolean
            Dim beforeAfter As DataObjectV67.Device.AdminSetting.Permanent.COperationLevel
            Dim beforeObject As DataObjectV67.Device.AdminSetting.Permanent.COperationLevel = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            beforeAfter = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Return Not (beforeObject.Equals(beforeAfter))

        End Function

        Public Function WriteOperationLevelSetting() As Boolean
            Dim lReq As Integer = 0
            Dim lRes As Integer = 0
            '-----------------------------*
            '* Check Write item is exist 
            '-----------------------------*
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
                ' When no operation level is present there is nothing to send, so success is
                ' reported without contacting the device.
                Return True
            Else
                Try

                    '-------------------*
                    '*  Set Request  
                    '-------------------*

                    Dim tShortCut As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetPermanentSettingOperationLevelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, Me.m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh)
                    ' The fragment built above is wrapped in AppReqSetDevicePermanentSetting with
                    ' RequestItem OperationLevel, plus the auth and lock keys. Building that
                    ' fragment reads IsSerurityLevelHigh from the Security section, so a Nothing
                    ' Security section ends in the Catch below and returns False.
                    Dim tReq As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, tShortCut)



                    '-------------------*
                    '*  Get Response  
                    '-------------------*
                    Me.myLogger.XmlLog("WriteOperationLevelSetting_In", tReq)
                    Dim tRes As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", lReq, lRes, tReq)
                    Me.myLogger.XmlLog("WriteOperationLevelSetting_Out", tRes)

                    ' The raw reply is kept in m_Response before it is checked, so the caller can
                    ' read it whether the write succeeded or failed.
                    Me.m_Response = tRes

                    '-----------------*
                    '* Get Response 
                    '-----------------*
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(tRes, Me.m_MessageNamespace) Then
                        Me.log("WriteOperationLevelSetting", True)
                    Else
                        'OpenApiErrorフラグは「GetOpenApiError()」関数内にて設定
                        Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(tRes, Me.m_MessageNamespace)
                        ' Copies the parsed fault into the LastOapError fields. Its return value
                        ' is ignored because the method fails either way. An exception from
                        ' GetFault or GetOpenApiError here lands in the Catch below and becomes
                        ' False.
                        Me.GetOpenApiError()

                        Me.log("WriteOperationLevelSetting", False)
                        Return False
                    End If

                    Return True
                Catch ex As Exception
                    ' Exceptions from building the message, sending the request or parsing the
                    ' fault all end here with a False result.
                    Me.log("WriteSystemSetting", False)
                    Return False
                End Try
            End If
        End Function
#Region "#device 2機能設定用"
        Public Function GetEnableFunctionInfo2() As Boolean
            ' If the device does not list AppReqGetEnableFunctionInfo2 among its supported APIs,
            ' the request is skipped and True is returned, leaving EnableFunctionInfo2 unchanged.
            If Me.m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") = False Then
                Return True
            End If


            Dim target As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice = Me.m_targetDevice
            ' The serial number comes from DeviceDataB02, so that snapshot must already hold the
            ' general device info. A Nothing on this path throws before the Try and reaches the
            ' caller.
            Dim lastDeviceSerialNumber As String = target.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            Dim sReq As String = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", Me.m_AuthKey, lastDeviceSerialNumber)

            '----------------------*
            '* Send Request 
            '----------------------*
            Dim lReq As Integer = 0
            Dim lRes As Integer = 0

            Try
                Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", sReq)

                Dim sRes As String

                sRes = Me.m_Req.Request("AppReqGetEnableFunctionInfo2", lReq, lRes, sReq)

                Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", sRes)
                Me.m_Response = sRes


                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(sRes, Me.m_MessageNamespace) Then

                    ' The parsed reply is written into AdminDeviceInfo.EnableFunctionInfo2. An
                    ' acknowledged reply that SetEnableFunctionInfo2 cannot apply still returns
                    ' False, and in that case m_Fault is not set.
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetEnableFunctionInfo2(sRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) = False Then
                        Return False
                    End If

                Else
                    'OpenApiErrorフラグは「GetOpenApiError()」関数内にて設定
                    Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(sRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions are swallowed without logging. If the exception occurs before the
                ' assignment at m_Response, the previous reply stays there.
                Return False
            End Try
            Return True
        End Function

#End Region

        Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
            ' Requests only the Ieee8021x item. Unlike the set requests, a get request carries no
            ' LockKey.
            Dim sReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

            '----------------------*
            '* Send Request 
            '----------------------*
            Dim lReq As Integer = 0
            Dim lRes As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", sReq)

                Dim sRes As String

                sRes = Me.m_Req.Request("AppReqGetDeviceInfoDetail", lReq, lRes, sReq)

                Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", sRes)
                Me.m_Response = sRes


                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(sRes, Me.m_MessageNamespace) Then

                    ' The result of SetIeee8021xSettingEnable is not checked, so any acknowledged
                    ' reply yields True, whereas GetEnableFunctionInfo2 fails when its parse step
                    ' reports False.
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetIeee8021xSettingEnable(sRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    'OpenApiErrorフラグは「GetOpenApiError()」関数内にて設定
                    Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(sRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
            ' Follows the same flow as GetDeviceInfoDetail_Ieee8021x with RequestItem
            ' CertificateVerification; the parsed value goes into the same DeviceDataB02 network
            ' setting object.
            Dim sReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

            '----------------------*
            '* Send Request 
            '----------------------*
            Dim lReq As Integer = 0
            Dim lRes As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", sReq)

                Dim sRes As String

                sRes = Me.m_Req.Request("AppReqGetDeviceInfoDetail", lReq, lRes, sReq)

                Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", sRes)
                Me.m_Response = sRes


                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(sRes, Me.m_MessageNamespace) Then

                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetCertificateVerificationSettingEnable(sRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    'OpenApiErrorフラグは「GetOpenApiError()」関数内にて設定
                    Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(sRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

#Region "#Network設定情報書込系"
        '認証で使用する802.1x設定
        Public Function WriteNetworkIeee8021x() As Boolean

            '----------------------*
            '* Send Request 
            '----------------------*
            Dim lReq As Integer = 0
            Dim lRes As Integer = 0
            Try

                '-------------------*
                '*  Set Request  
                '-------------------*
                Dim tShortCut As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The fragment is built from DeviceData's network setting, which holds the values
                ' to write. It is sent as AppReqSetDeviceInfoDetail with RequestItem Ieee8021x and
                ' includes m_LockKey, which these set requests carry in addition to the auth key.
                Dim tReq As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, tShortCut)

                '-------------------*
                '*  Get Response  
                '-------------------*
                Me.myLogger.XmlLog("WriteNetworkIeee8021x_In", tReq)
                Dim tRes As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", lReq, lRes, tReq)
                Me.myLogger.XmlLog("WriteNetworkIeee8021x_Out", tRes)

                Me.m_Response = tRes

                '-----------------*
                '* Get Response 
                '-----------------*
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(tRes, Me.m_MessageNamespace) Then
                    Me.log("WriteNetworkWindowsNetwork", True)
                Else
                    'OpenApiErrorフラグは「GetOpenApiError()」関数内にて設定
                    Try
                        ' The inner Try stops a failure while parsing the fault from escaping, so
                        ' a malformed error reply follows the same path as a parsed one: a log
                        ' entry and False below.
                        Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(tRes, Me.m_MessageNamespace)
                        Me.GetOpenApiError()

                    Catch ex As Exception

                    End Try
                    Me.log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

        Public Function WriteNetworkCertificateVerification() As Boolean

            '----------------------*
            '* Send Request 
            '----------------------*
            Dim lReq As Integer = 0
            Dim lRes As Integer = 0
            Try

                '-------------------*
                '*  Set Request  
                '-------------------*
                Dim tShortCut As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' Same as WriteNetworkIeee8021x, except that RequestItem is
                ' CertificateVerification and the fragment comes from
                ' GetDeviceNetworkSetting_CertificateVerification.
                Dim tReq As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, tShortCut)

                '-------------------*
                '*  Get Response  
                '-------------------*
                Me.myLogger.XmlLog("WriteNetworkCertificateVerification_In", tReq)
                Dim tRes As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", lReq, lRes, tReq)
                Me.myLogger.XmlLog("WriteNetworkCertificateVerification_Out", tRes)

                Me.m_Response = tRes

                '-----------------*
                '* Get Response 
                '-----------------*
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(tRes, Me.m_MessageNamespace) Then
                    Me.log("WriteNetworkWindowsNetwork", True)
                Else
                    'OpenApiErrorフラグは「GetOpenApiError()」関数内にて設定
                    Try
                        ' As in the 802.1x write, a failure while parsing the fault is swallowed
                        ' so the method still logs and returns False.
                        Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(tRes, Me.m_MessageNamespace)
                        Me.GetOpenApiError()

                    Catch ex As Exception

                    End Try
                    Me.log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

#End Region

#End Region
#Region "#MFPとLDの人認証バイオ認証方式取得"
        ''' <summary>
        ''' nSize is an output: the caller receives the template size for the returned type through
        ''' the ByRef argument.
        ''' </summary>
        Protected Function GetBioAuthType(ByRef nSize As Integer) As String

            'bioauth_typeとbioauth_sizeを取得
            ' "Au101"：Authentec, "Au102"：Touch&Print
            Dim BioAuthType As String
            BioAuthType = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
            ' For example, "Au102" returns "Au102" with nSize 536, and "Au101" gives 376. Any
            ' other value, including Nothing or an empty string, is replaced by "Au101" with nSize
            ' 376, so the result is always one of the two known types.
            If BioAuthType = "Au101" Then
                nSize = 376
            ElseIf BioAuthType = "Au102" Then
                nSize = 536
            Else
                BioAuthType = "Au101"
                nSize = 376
            End If

            Return BioAuthType
        End Function
#End Region
        ''' <summary>
        ''' 複雑なボックス名,ユーザ名をCommonPasswordRuleErrorにて失敗した時の
        ''' エラーコードかの判定処理
        ''' </summary>
        Public ReadOnly Property CanContinueBoxChange As Boolean
            Get
                Try
                    ' Each link of the fault chain is checked before ErrorDetails is read, so the
                    ' property returns False rather than throwing when there is no fault, detail
                    ' or Result. Equals is called on E_GENERALBREACHPASSWORDRULES, so a Nothing
                    ' ErrorDetails simply compares unequal.
                    If (Me.m_Fault IsNot Nothing) AndAlso
                       (Me.m_Fault.detail IsNot Nothing) AndAlso
                       (Me.m_Fault.detail.Result IsNot Nothing) AndAlso
                       (E_GENERALBREACHPASSWORDRULES.Equals(Me.m_Fault.detail.Result.ErrorDetails)) Then
                        Return True
                    End If
                Catch ex As Exception

                End Try
                ' Any exception during the check is swallowed and treated as False.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' ボックス名からユーザー名の取得
        ''' </summary>
        ''' <param name="BoxNameToUserName">ユーザーボックスのボックス名</param>
        ''' <returns>文字コード20byteに収める事が出来るボックス名</returns>
        ''' <remarks></remarks>
        Private Function GetBoxNameToUserName(BoxNameToUserName As String) As String
            Dim OldReturnBoxName As String

            '' ボックス名が無い場合 、そのまま返す
            If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
                ' Nothing or empty input returns an empty string, so the caller never gets Nothing
                ' back.
                Return ""
            End If

            '' 文字コードは、シフトJISで処理をする。20byteより大きければ、ループする
            If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20 Then
                Return BoxNameToUserName
            End If

            Dim num As Integer
            Dim sbClipperZenkaku As String = ""
            num = 0

            ' Characters are appended one at a time until the prefix reaches 20 bytes. Example: 11
            ' full-width characters (22 bytes) stop after 10 characters at exactly 20 bytes.
            ' Example: 19 ASCII letters followed by a full-width character reach 21 bytes on the
            ' 20th character, so only the 19 letters are returned. Because the input exceeds 20
            ' bytes, the loop always ends before running out of characters.
            While System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(sbClipperZenkaku) < 20
                OldReturnBoxName = sbClipperZenkaku
                sbClipperZenkaku = sbClipperZenkaku & BoxNameToUserName.Substring(num, 1)
                '' 文字列を入れれば、文字コードのサイズが20byteを超える場合がある
                If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(sbClipperZenkaku) > 20 Then
                    ' Returns the prefix from before the character that pushed the count past 20,
                    ' so whole characters are kept and the result is 19 or 20 bytes.
                    Return OldReturnBoxName
                End If
                num += 1
            End While

            ' Reached when the prefix lands on exactly 20 bytes, as in the full-width example
            ' above.
            Return sbClipperZenkaku
        End Function

    End Class

End Namespace
