' Handles the administrator exchanges for the device: clearing per-track counters, sending changed
' admin settings, and reading or writing detail items such as operation level, IEEE 802.1X and
' certificate verification. Each request method builds an XML string around m_AuthKey, adding
' m_LockKey for writes, and logs it masked through MaskKeysForLog. It sends the string with
' m_Req.Request, logs and keeps the raw reply in m_Response, and checks it with
' CMessageUtility.IsAck. A rejected reply is parsed into m_Fault first, and then GetOpenApiError
' moves its details into the LastOapError fields. The isModified methods compare
' m_BeforeDeviceData against m_AfterDeviceData, and WriteAdminData relies on them to decide which
' categories to write.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

        'Ver7.0
        '回収しないとRelease漏れが起きる可能性があるが、逃げ。アーキ対応。

        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As Boolean
            '対応機種外なら即リターンする
            If False = Me.isSupportTrack() Then
                ' On devices without track support the method sends nothing and returns True, so
                ' the surrounding sequence is not interrupted.
                Return True
            End If
            Dim loopIndex As Integer = 0
            ' These two values go unchanged to m_Req.Request. This is the only request in this
            ' class given 1000 as the interval argument rather than 0.
            Dim LoopIntervalTime As Integer = 1000
            Dim retTrackInfo As DataObjectV41.Device.UserAuth.CTrackInfo
            Dim ret As Boolean = False
            Dim result As Boolean = True
            Dim trackCounterStatus As String = Logger.CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' The status event text is the resource message, then the item position, then "/" and
            ' the collection size. With four items and only the second flagged, one event is
            ' raised, ending in "2/4". Unflagged items still count toward the position.
            Dim maxValue As String = "/" & _TrackInfoCollection.Count
            Try
                ' With an empty collection the loop does not run and the method returns True. Only
                ' items with IsExecuteCounterClear set are sent, each in its own request, in index
                ' order.
                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    If _TrackInfoCollection(i).IsExecuteCounterClear = True Then
                        RaiseEvent NowExcutingStatus(trackCounterStatus & (i + 1) & maxValue)

                        ' The request targets one TrackID, with TrackType fixed to Private and
                        ' AllItem fixed to false. TrackID is inserted into the XML text exactly as
                        ' the setting holds it.
                        retTrackInfo = _TrackInfoCollection(i)
                        '送信するXMLの生成
                        Dim outputXml As String = "<AppReqClearTrackCounter><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo>" & _
                                                    "<TrackType>Private</TrackType>" & _
                                                    "<LockKey>" & Me.m_LockKey & "</LockKey>" & _
                                                    "<AllItem>false</AllItem>" & _
                                                    "<TrackID>" & retTrackInfo.TrackSetting.TrackID & "</TrackID>" & _
                                                    "</AppReqClearTrackCounter>"
                        'ロギング
                        Me.myLogger.XmlLog("ClearTrackCounter_In", Me.MaskKeysForLog(outputXml))
                        ' The request name given first is the same as the XML root element. The
                        ' raw reply string is parsed by the checks that follow.
                        Dim response As String = Me.m_Req.Request("AppReqClearTrackCounter", loopIndex, LoopIntervalTime, outputXml)
                        'ロギング
                        Me.myLogger.XmlLog("ClearTrackCounter_Out", response)
                        ' Only the latest track's reply survives in m_Response, so after a
                        ' rejection it holds that rejecting reply.
                        Me.m_Response = response
                        'レスポンス解析
                        If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                            ' A set, non-empty TrackName identifies the track in the log.
                            ' Otherwise TrackInfo is logged in its place.
                            If _TrackInfoCollection(i).TrackSetting.TrackName Is Nothing = False AndAlso _TrackInfoCollection(i).TrackSetting.TrackName.Equals("") = False Then
                                Me.log("ClearTrackCounter", True, _TrackInfoCollection(i).TrackSetting.TrackName)
                            Else
                                Me.log("ClearTrackCounter", True, _TrackInfoCollection(i).TrackSetting.TrackInfo)
                            End If
                        Else
                            ' GetOpenApiError reads m_Fault, so the fault from this reply must be
                            ' stored first. Otherwise details from an older failure would be
                            ' reported.
                            Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                            Me.GetOpenApiError()

                            If _TrackInfoCollection(i).TrackSetting.TrackName Is Nothing = False AndAlso _TrackInfoCollection(i).TrackSetting.TrackName.Equals("") = False Then
                                Me.log("ClearTrackCounter", False, _TrackInfoCollection(i).TrackSetting.TrackName)
                            Else
                                Me.log("ClearTrackCounter", False, _TrackInfoCollection(i).TrackSetting.TrackInfo)
                            End If
                            ' The loop stops at the first rejection. Earlier acknowledged tracks
                            ' stay cleared, and any later flagged tracks are not sent.
                            Return False
                        End If
                    End If
                Next
                ' Reached after every flagged track was acknowledged, or when nothing was flagged.
                ret = True
            Catch ex As Exception
                'Ver7.0 ロギング対応
                Me.log("ClearTrackCounter", False, "Exception")
                ' Every exception, whether from building the XML, raising the event or sending, is
                ' logged as Exception and returned as False.
                ret = False
            Finally
            End Try
            Return ret
        End Function


        ''' <summary>
        ''' Writes each category whose snapshots differ, in a fixed order, and returns True when
        ''' none changed or when all changed ones were written. A failure returns immediately, so
        ''' categories earlier in the order may already be sent while later ones are skipped.
        ''' </summary>
        Protected Function WriteAdminData() As Boolean
            '一般の設定の更新
            If Me.isModifiedDeviceGeneralSetting Then
                ' This is the one step whose failure does not stop the method. LastError is set to
                ' GET_OPTION, but the remaining categories are still processed and the result can
                ' still be True.
                If Me.WriteDeviceGeneralSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            '恒久の設定の更新
            If Me.isModifiedAdminPermanentSetting Then
                ' From this category onward, a failed write sets a category-specific LastError and
                ' returns False at once.
                If Me.WriteAdminPermanentSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            'スキャン設定の更新
            If Me.isModifiedScanSetting Then
                If Me.WriteScanSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            '省電力の設定更新
            If Me.isModifiedPowerSetting Then
                If Me.WritePowerSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            'FAX設定の更新
            If Me.isModifiedFaxSetting Then
                If Me.WriteFaxSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            '週間タイマーの更新
            If Me.isModifiedWeeklyTimerSetting = True Then
                If Me.WriteWeeklyTimerSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            '稼働日の設定
            If Me.isModifiedWorkingDaySetting Then
                If Me.WriteWorkingDaySetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If

            If Me.isModifiedReferLicenceSetting Then
                ' The reference-licence write runs only when isModifiedReferLicenceSetting reports
                ' a difference. A failure is stored as SET_REFERLICENCESETTING.
                If Me.WriteDevicePermanentSetting_ReferLicence = False Then
                    Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            ' This uses the parameterless overload, which compares the full CDeviceNetworkSetting.
            ' Whether WriteNetworkSetting runs therefore rests on that type's Equals over the
            ' whole object.
            If Me.isModifiedNetworkSetting Then
                If Me.WriteNetworkSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            '恒久の設定の更新
            If Me.isModifiedBoxPermanentSetting Then
                ' Box permanent settings come last, so they are only attempted when every earlier
                ' changed category succeeded.
                If Me.WriteBoxPermanentSetting() = False Then
                    Me.LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            ' Only the general-setting step can have left LastError set on this successful path.
            Return True
        End Function

        ''' <summary>
        ''' アドミン 恒久が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedAdminPermanentSetting() As Boolean
            ' Every isModified method reads the same branch from m_BeforeDeviceData and
            ' m_AfterDeviceData and returns True when Equals reports a difference. The outcome
            ' depends on each data type's Equals. A Before value of Nothing throws
            ' NullReferenceException, so both snapshots must exist before any check.
            Dim Before_AdminSetting As DataObjectV41.Device.AdminSetting.Permanent.CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim After_AdminSetting As DataObjectV41.Device.AdminSetting.Permanent.CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

            Dim ret As Boolean = Not (Before_AdminSetting.Equals(After_AdminSetting))
            Return ret
        End Function
        ''' <summary>
        ''' 一般設定が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            ' This branch sits under DeviceDetailInfo rather than PermanentSetting, and
            ' WriteAdminData checks it first.
            Dim Before_GeneralInfo As DataObjectV41.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim After_GeneralInfo As DataObjectV41.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            Dim ret As Boolean = Not (Before_GeneralInfo.Equals(After_GeneralInfo))
            Return ret
        End Function
        ''' <summary>
        ''' FAX設定が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedFaxSetting() As Boolean
            Dim Before_FaxInfo As DataObjectV41.Device.AdminSetting.Permanent.CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim After_FaxInfo As DataObjectV41.Device.AdminSetting.Permanent.CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax

            Dim ret As Boolean = Not (Before_FaxInfo.Equals(After_FaxInfo))
            Return ret
        End Function
        ''' <summary>
        ''' パワー設定が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedPowerSetting() As Boolean
            ' A difference here makes WriteAdminData call WritePowerSetting, with GET_POWER as the
            ' failure code.
            Dim Before_PowerInfo As DataObjectV41.Device.AdminSetting.Permanent.CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim After_PowerInfo As DataObjectV41.Device.AdminSetting.Permanent.CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

            Dim ret As Boolean = Not (Before_PowerInfo.Equals(After_PowerInfo))
            Return ret
        End Function
        ''' <summary>
        ''' スキャン設定が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedScanSetting() As Boolean
            Dim Before_ScanInfo As DataObjectV41.Device.AdminSetting.Permanent.CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim After_ScanInfo As DataObjectV41.Device.AdminSetting.Permanent.CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan

            Dim ret As Boolean = Not (Before_ScanInfo.Equals(After_ScanInfo))
            Return ret
        End Function
        ''' <summary>
        ''' 週間タイマーが変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            ' The timer is compared as a single object. Whether one altered entry counts as a
            ' change depends on CWeeklyTimer.Equals.
            Dim Before_WeeklyTimer As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim After_WeeklyTimer As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer

            Dim ret As Boolean = Not (Before_WeeklyTimer.Equals(After_WeeklyTimer))
            Return ret
        End Function
        ''' <summary>
        ''' 稼働日の設定が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim Before_WorkingDay As DataObjectV41.Device.AdminSetting.Permanent.CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim After_WorkingDay As DataObjectV41.Device.AdminSetting.Permanent.CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            Dim ret As Boolean = Not (Before_WorkingDay.Equals(After_WorkingDay))
            Return ret
        End Function
        ''' <summary>
        ''' フィッシング詐欺対策が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim Before_ReferLicenceSetting As DataObjectV41.Device.AdminSetting.Permanent.CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim After_ReferLicenceSetting As DataObjectV41.Device.AdminSetting.Permanent.CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting

            Dim ret As Boolean = Not (Before_ReferLicenceSetting.Equals(After_ReferLicenceSetting))

            Return ret
        End Function
        ''' <summary>
        ''' ネットワークの設定が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedNetworkSetting() As Boolean
            ' One Equals call over the whole network object decides the result, and this is the
            ' overload WriteAdminData calls.
            Dim Before_network As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim After_network As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Dim ret As Boolean = Not (Before_network.Equals(After_network))
            Return ret
        End Function

        ''' <summary>
        ''' Compares only the sub-setting selected by kind. For a kind the Select Case does not
        ''' list, ret keeps its default False and the method reports no change.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
            Dim Before_network As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim After_network As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Dim ret As Boolean
            Select Case kind
                Case ENetworkKind.Snmp
                    ret = Not (Before_network.Snmp.Equals(After_network.Snmp))
                Case ENetworkKind.TcpipGeneral
                    ret = Not (Before_network.TcpipGeneral.Equals(After_network.TcpipGeneral))
                Case ENetworkKind.Lpr
                    ret = Not (Before_network.Lpr.Equals(After_network.Lpr))
                Case ENetworkKind.RawPort
                    ret = Not (Before_network.RawPort.Equals(After_network.RawPort))
                Case ENetworkKind.Ipp
                    ret = Not (Before_network.Ipp.Equals(After_network.Ipp))
                Case ENetworkKind.Ftpd
                    ret = Not (Before_network.Ftpd.Equals(After_network.Ftpd))
                Case ENetworkKind.FtpClient
                    ret = Not (Before_network.FtpClient.Equals(After_network.FtpClient))
                Case ENetworkKind.Http
                    ret = Not (Before_network.Http.Equals(After_network.Http))
                Case ENetworkKind.MailSend
                    ret = Not (Before_network.MailSend.Equals(After_network.MailSend))
                Case ENetworkKind.MailReceive
                    ret = Not (Before_network.MailReceive.Equals(After_network.MailReceive))
                Case ENetworkKind.Slp
                    ret = Not (Before_network.Slp.Equals(After_network.Slp))
                Case ENetworkKind.Ldap
                    ret = Not (Before_network.Ldap.Equals(After_network.Ldap))
                Case ENetworkKind.Ssl
                    ret = Not (Before_network.Ssl.Equals(After_network.Ssl))
                Case ENetworkKind.OpenApi
                    ' The OpenApi kind reads OpenApiSetting and Filtering reads IPFiltering, so
                    ' these property names do not match the enum names.
                    ret = Not (Before_network.OpenApiSetting.Equals(After_network.OpenApiSetting))
                Case ENetworkKind.Filtering
                    ret = Not (Before_network.IPFiltering.Equals(After_network.IPFiltering))
                Case ENetworkKind.Ntp
                    ret = Not (Before_network.Ntp.Equals(After_network.Ntp))
                Case ENetworkKind.NetWare
                    ret = Not (Before_network.NetWare.Equals(After_network.NetWare))
                Case ENetworkKind.AppleTalk
                    ret = Not (Before_network.AppleTalk.Equals(After_network.AppleTalk))
                Case ENetworkKind.WindowsNetwork
                    ret = Not (Before_network.WindowsNetwork.Equals(After_network.WindowsNetwork))
                Case ENetworkKind.TcpSocket
                    ret = Not (Before_network.TcpSocket.Equals(After_network.TcpSocket))
                Case ENetworkKind.Bonjour
                    ret = Not (Before_network.Bonjour.Equals(After_network.Bonjour))
                Case ENetworkKind.MailReceiveSmtp
                    ret = Not (Before_network.MailReceiveSmtp.Equals(After_network.MailReceiveSmtp))
                Case ENetworkKind.Smime
                    ret = Not (Before_network.Smime.Equals(After_network.Smime))
                Case ENetworkKind.WebDav
                    ret = Not (Before_network.WebDav.Equals(After_network.WebDav))
                Case ENetworkKind.WebService
                    ret = Not (Before_network.WebService.Equals(After_network.WebService))
            End Select

            Return ret
        End Function
        ''' <summary>
        ''' TSI確認が変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedTsiSetting() As Boolean
            Dim Before_Tsi As DataObjectV41.Device.AdminSetting.Permanent.CTsi = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim After_Tsi As DataObjectV41.Device.AdminSetting.Permanent.CTsi = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            Dim ret As Boolean = Not (Before_Tsi.Equals(After_Tsi))
            Return ret
        End Function
        ''' <summary>
        ''' プログラムの名称が変更されているかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedProgramPageName() As Boolean
            ' The program page names are taken from the Address branch of each snapshot, not from
            ' the admin settings.
            Dim Before_programPageName As DataObjectV41.Device.Address.Parameter.CProgramPageNameInf = m_BeforeDeviceData.Address.ProgramPageNameInf
            Dim After_programPageName As DataObjectV41.Device.Address.Parameter.CProgramPageNameInf = m_AfterDeviceData.Address.ProgramPageNameInf

            Dim ret As Boolean = Not (Before_programPageName.Equals(After_programPageName))
            Return ret
        End Function

        ''' <summary>
        ''' OpenAPIのFaultから、エラー詳細情報を抽出する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetLastOpenApiError() As Boolean
            ' When a fault is stored, its FaultRequest and ErrorDetails are copied into the
            ' LastOapError fields and logged. Without one, the method logs a failure, returns
            ' False and leaves the fields unchanged. A stored fault must carry detail.Result, or
            ' the access throws.
            If (Me.m_Fault IsNot Nothing) Then
                Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
                Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                Me.log("GetLastOpenApiErrorWithErrorCode", True, Me.LastOapError_ErrorDetails)
            Else
                Me.log("GetLastOpenApiError", False)
                Return False
            End If

            Return True
        End Function

        Private Shared Function IsV6Address(ByVal source As String) As Boolean
            Try
                Dim address As System.Net.IPAddress = System.Net.IPAddress.None
                If System.Net.IPAddress.TryParse(source, address) Then
                    If address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' OpenAPIのFaultから、エラー詳細情報を抽出する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetOpenApiError() As Boolean
            ' Performs the same copy as GetLastOpenApiError and additionally logs faultcode and
            ' ErrorDescription. A missing description is logged as an empty string. The request
            ' methods here discard the Boolean result and leave the caller to read the
            ' LastOapError fields.
            If (Me.m_Fault IsNot Nothing) Then
                Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
                Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                Dim errorDescription As String = ""
                If (Me.m_Fault.detail.Result.ErrorDescription IsNot Nothing) Then
                    errorDescription = Me.m_Fault.detail.Result.ErrorDescription
                End If

                Me.log("GetOpenApiErrorWithErrorDetails", True, Me.m_Fault.faultcode, Me.LastOapError_ErrorDetails, errorDescription)
            Else
                Me.log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function

#Region "Event定義"

#End Region

        ''' <summary>
        ''' OperationLevelが変更されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedOperationLevel() As Boolean
            ' WriteAdminData does not use this check. It serves callers that send
            ' WriteOperationLevelSetting on their own.
            Dim Before_OperationLevel As DataObjectV41.Device.AdminSetting.Permanent.COperationLevel = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Dim After_OperationLevel As DataObjectV41.Device.AdminSetting.Permanent.COperationLevel = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel

            Dim ret As Boolean = Not (Before_OperationLevel.Equals(After_OperationLevel))
            Return ret
        End Function
        ''' <summary>
        ''' 恒久変更設定：OperationLevelの編集
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteOperationLevelSetting() As Boolean

            Dim loopIndex As Integer = 0
            Dim LoopIntervalTime As Integer = 0

            ' When the target device holds no operation-level object, nothing is sent and True is
            ' returned. The source is m_targetDevice.DeviceData, not the before or after
            ' snapshots.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then Return True

            Try
                '送信するXMLの生成
                Dim OperationLevel As String = CMessageUtility.GetPermanentSettingOperationLevelMessage( _
                                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, _
                                    m_MessageNamespace, _
                                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                ' CMessageUtility builds the operation-level body from the object, the namespace
                ' and the high-security flag. The body follows LockKey inside the
                ' permanent-setting request. A missing Security object throws inside the Try, so
                ' the method returns False.
                Dim outputXml As String = "<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem>" & _
                                          "<OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo><LockKey>" & Me.m_LockKey & "</LockKey>" & OperationLevel & "</AppReqSetDevicePermanentSetting>"
                '送信
                Me.myLogger.XmlLog("WriteOperationLevelSetting_In", Me.MaskKeysForLog(outputXml))
                Dim response As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", loopIndex, LoopIntervalTime, outputXml)
                'ロギング
                Me.myLogger.XmlLog("WriteOperationLevelSetting_Out", response)
                ' The reply is saved before the ACK test, so it is available to callers on both
                ' the success and the failure branch.
                Me.m_Response = response
                'レスポンス解析
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    Me.log("WriteOperationLevelSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()

                    Me.log("WriteOperationLevelSetting", False)
                    ' The fault details are already in the LastOapError fields when this False is
                    ' returned.
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception raised while building, sending or parsing ends as a logged failure
                ' and False.
                Me.log("WriteSystemSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 機能情報一覧取得 V2
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEnableFunctionInfo2() As Boolean
            ' If AppReqGetEnableFunctionInfo2 is not among the device's supported APIs, no request
            ' is made and True is returned. A caller cannot distinguish skipped from fetched by
            ' the result alone.
            If Not Me.m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
                Return True
            End If

            ' The serial number comes from DeviceDataB02 and is read before the Try. A missing
            ' branch therefore throws to the caller rather than returning False.
            Dim deviceSerialNumber As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            Dim outputXml As String = "<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo><DeviceSerialNumber>" & deviceSerialNumber & "</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>"
            Dim loopIndex As Integer = 0
            Dim LoopIntervalTime As Integer = 0
            Try
                '送信
                Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", Me.MaskKeysForLog(outputXml))
                Dim response As String = Me.m_Req.Request("AppReqGetEnableFunctionInfo2", loopIndex, LoopIntervalTime, outputXml)
                'ロギング
                Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", response)
                Me.m_Response = response
                'レスポンス解析
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    ' After an ACK, the reply must still be applied to
                    ' AdminDeviceInfo.EnableFunctionInfo2. If that fails, False is returned with
                    ' m_Fault left untouched.
                    If Not CMessageUtility.SetEnableFunctionInfo2(response, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions return False without a log entry. m_Response holds the reply only if
                ' the send completed.
                Return False
            End Try


        End Function


        Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean

            ' Read requests send AuthKey alone with no LockKey, unlike the Write methods further
            ' down.
            Dim outputXml As String = "<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"
            Dim loopIndex As Integer = 0
            Dim LoopIntervalTime As Integer = 0

            Try
                '送信
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", Me.MaskKeysForLog(outputXml))
                Dim response As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", loopIndex, LoopIntervalTime, outputXml)
                'ロギング
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", response)
                Me.m_Response = response
                'レスポンス解析
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    ' The parsed settings land in DeviceDataB02's network setting. The parser's
                    ' result is ignored, so any ACK returns True.
                    CMessageUtility.SetIeee8021xSettingEnable(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean

            Dim outputXml As String = "<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"
            Dim loopIndex As Integer = 0
            Dim LoopIntervalTime As Integer = 0

            Try
                '送信
                Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", Me.MaskKeysForLog(outputXml))
                Dim response As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", loopIndex, LoopIntervalTime, outputXml)
                'ロギング
                Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", response)
                Me.m_Response = response
                'レスポンス解析
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    ' As with the IEEE 802.1X read, the reply fills DeviceDataB02's network
                    ' setting and any ACK returns True.
                    CMessageUtility.SetCertificateVerificationSettingEnable(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Function WriteNetworkIeee8021x() As Boolean

            Dim loopIndex As Integer = 0
            Dim LoopIntervalTime As Integer = 0

            Try

                ' The body comes from DeviceData's network setting, whereas the matching Get
                ' method fills DeviceDataB02. The write sends whatever DeviceData holds when it is
                ' called.
                Dim Ieee8021x As String = CMessageUtility.GetDeviceNetworkSetting_Ieee8021x( _
                                        m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                                        m_MessageNamespace)
                '送信するXMLの生成
                Dim outputXml As String = "<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo><LockKey>" & Me.m_LockKey & "</LockKey>" & Ieee8021x & "</AppReqSetDeviceInfoDetail>"
                '送信
                Me.myLogger.XmlLog("WriteNetworkIeee8021x_In", Me.MaskKeysForLog(outputXml))
                Dim response As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", loopIndex, LoopIntervalTime, outputXml)
                'ロギング
                Me.myLogger.XmlLog("WriteNetworkIeee8021x_Out", response)
                Me.m_Response = response
                'レスポンス解析
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    Me.log("WriteNetworkWindowsNetwork", True)
                Else

                    ' Fault parsing is guarded so that an exception there cannot bypass the
                    ' failure log below. The method returns False in either case.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        '何もしない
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

            Dim loopIndex As Integer = 0
            Dim LoopIntervalTime As Integer = 0

            Try

                ' The certificate-verification body is built from DeviceData's network setting and
                ' sent through AppReqSetDeviceInfoDetail, with only RequestItem differing from the
                ' IEEE 802.1X write.
                Dim CertificateVerification As String = CMessageUtility.GetDeviceNetworkSetting_CertificateVerification( _
                                        m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                                        m_MessageNamespace)
                '送信するXMLの生成
                Dim outputXml As String = "<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo><LockKey>" & Me.m_LockKey & "</LockKey>" & CertificateVerification & "</AppReqSetDeviceInfoDetail>"
                '送信
                Me.myLogger.XmlLog("WriteNetworkCertificateVerification_In", Me.MaskKeysForLog(outputXml))
                Dim response As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", loopIndex, LoopIntervalTime, outputXml)
                'ロギング
                Me.myLogger.XmlLog("WriteNetworkCertificateVerification_Out", response)
                Me.m_Response = response
                'レスポンス解析
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    Me.log("WriteNetworkWindowsNetwork", True)
                Else

                    ' A fault that cannot be parsed is ignored here, so a non-ACK reply always
                    ' leads to the failure log and False.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        '何もしない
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
    End Class
End Namespace
