' Compares the before and after copies of a device's data section by section, and writes only the
' changed sections back to the device as XML OpenAPI requests. Each writer builds a request string
' from the stored m_AuthKey and m_LockKey and sends it through m_Req.Request. It logs the request
' and the reply and keeps the raw reply in m_Response. A reply that is not an Ack is parsed into
' m_Fault, and GetOpenApiError or GetLastOpenApiError then copies its request and detail parts
' into the LastOapError fields. The change checks read m_BeforeDeviceData and m_AfterDeviceData,
' while the request bodies and the group icon loop read m_targetDevice, so all three must be
' filled before WriteAdminData runs.
#Region "Imports"

Imports System.Text
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.HttpResponse
Imports DRADEVIO.OpenAPISDK.BaseLayer.NoticeInstance
Imports DRADEVIO.OpenAPISDK.BaseLayer.Request
Imports DRADEVIO.OpenAPISDK.Application
Imports DRADEVIO.OpenAPISDK.UserAuthentication

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV521

Imports DRADEVIO.bt.psa.v4.DataObjectV521.AddressBook

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Permission
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Permission.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.TASK
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.DataObjectV521.User
Imports DRADEVIO.bt.psa.v4.DataObjectV521.User.Functions
Imports DRADEVIO.bt.psa.v4.DataObjectV521.User.[Function]
Imports DRADEVIO.bt.psa.v4.DataObjectV521.User.[Function].Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.User.Setting
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.DataConvertV53

#End Region

Namespace SdkLibV521.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Returns True only when m_Fault holds a fault; the callers in this file set m_Fault from
        ''' GetFault just before calling it. It copies FaultRequest and ErrorDetails into the
        ''' LastOapError fields so they outlive the call, then logs the fault code, details and
        ''' description as one entry. With no fault it logs a failure entry under the
        ''' GetLastOpenApiError name and leaves the LastOapError fields as they were. A fault whose
        ''' detail or Result is Nothing raises an exception to the caller.
        ''' </summary>
        Protected Function GetOpenApiError() As Boolean
            ' エラーフォルトが存在したとき＝エラーだったとき
            If m_Fault IsNot Nothing Then
                'エラーリクエスト情報を取得する
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
                ' The empty default means the log call never receives Nothing when the fault
                ' carries no description.
                Dim ErrorDescription As String = ""
                If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                    ErrorDescription = m_Fault.detail.Result.ErrorDescription
                End If
                Me.log("GetOpenApiErrorWithErrorDetails", True, _
                    m_Fault.faultcode, LastOapError_ErrorDetails, ErrorDescription)
            Else
                Me.log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Does the same as GetOpenApiError, including the True result only when m_Fault is set,
        ''' but logs only the error details, without the fault code or description.
        ''' </summary>
        Protected Function GetLastOpenApiError() As Boolean
            ' エラーフォルトが存在したとき＝エラーだったとき
            If m_Fault IsNot Nothing Then
                'エラーリクエスト情報を取得する
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

                Me.log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
            Else
                Me.log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function

        Private Shared Function IsV6Address(ByVal source As String) As Boolean
            Try
                ' IPAddress.None is only an initial value; TryParse overwrites newIp whenever
                ' parsing succeeds.
                Dim newIp As System.Net.IPAddress = System.Net.IPAddress.None
                If System.Net.IPAddress.TryParse(source, newIp) Then
                    '' 正規のIPアドレス形式かつIPv6アドレスならTrue
                    If newIp.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then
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
        ''' 動作環境レベル設定[AppReqSetDevicePermanentSetting]スレッドメソッド
        ''' </summary>
        ''' <returns>正常終了:true/エラー発生:false</returns>
        ''' <remarks></remarks>
        Public Function WriteOperationLevelSetting() As Boolean

            ' These two values are passed as the second and third arguments of m_Req.Request; both
            ' are zero here, as in GetEnableFunctionInfo2.
            Dim nPriority As Integer = 0    ''' 通信優先度
            Dim nCheckValidation As Integer = 0     ''' 事前検証レベル

            ''' 動作環境レベル情報が取得できない場合、処理終了
            '''
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
                ' A missing OperationLevel means there is nothing to send, so it counts as success
                ' and no request is made. This check reads m_targetDevice, not the before and
                ' after copies that isModifiedOperationLevel compares.
                Return True
            End If

            Dim strBody As String
            Dim Req As String
            Dim Response As String

            ' The body builder receives the operation level, the namespace and the device's
            ' high-security flag, so the body can differ with the security level. The request then
            ' joins RequestItem, OperatorInfo with AuthKey, LockKey and the body in that order, so
            ' m_AuthKey and m_LockKey must already be set. Anything thrown while building,
            ' including a Nothing Security object, lands in the Catch and returns False.
            Try
                ''' デバイス情報のストリームデータ生成
                '''
                ''　FaxXmitNumberLock                       
                strBody = CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, _
                                                                                   m_MessageNamespace, _
                                                                                   m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())

                ''' 要求生成
                '''
                Req = "<AppReqSetDevicePermanentSetting>" _
                    & "<RequestItem>OperationLevel</RequestItem>" _
                    & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                    & "<LockKey>" & m_LockKey & "</LockKey>" _
                    & strBody _
                    & "</AppReqSetDevicePermanentSetting>"

                ''' 本処理部にて要求を発行し、応答を取得する
                '''
                myLogger.XmlLog("WriteOperationLevelSetting_In", Req)
                ' The reply is logged and stored in m_Response before any check, so a caller can
                ' read the raw reply whether the write succeeded or not.
                Response = m_Req.Request("AppReqSetDevicePermanentSetting", nPriority, nCheckValidation, Req)
                myLogger.XmlLog("WriteOperationLevelSetting_Out", Response)
                m_Response = Response

                ' 応答情報からフェールコード、リクエストフォルトの確認
                '
                ' 応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    ' 応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    Me.log("WriteOperationLevelSetting", True)
                Else
                    ' FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)

                    ' OpenApiエラー情報取得
                    Me.GetOpenApiError()

                    ' By this point the fault has been copied into the LastOapError fields; the
                    ' step failure is logged and False is returned so that the calling sequence
                    ' can stop.
                    Me.log("WriteOperationLevelSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' An exception from building the body or from the request ends here. m_Fault is
                ' not updated on this path, so the LastOapError fields may still describe an
                ' earlier fault.
                Me.log("WriteSystemSetting", False)

                Return False
            End Try

        End Function

        ''' <summary>
        ''' Compares one section of the network setting, chosen by kind, between the before and
        ''' after device data through that section's Equals; True means the section differs. For
        ''' example, kind = Snmp compares only Snmp, so a change made only in Ldap gives False here.
        ''' A before section that is Nothing raises an exception instead of counting as a change.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean

            ''' Before,Afterの装置情報からネットワーク設定を取得
            ''' 
            Dim BeforeNetworkSettring As AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim AfterNetworkSettring As AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            ' Boolean defaults to False, so any kind not listed in the Select Case reports no
            ' change.
            Dim isModified As Boolean
            ''' 指定されたネットワーク設定が変更されているかの判断
            '''
            Select Case (kind)
                Case ENetworkKind.Snmp
                    isModified = Not (BeforeNetworkSettring.Snmp.Equals(AfterNetworkSettring.Snmp))
                Case ENetworkKind.TcpipGeneral
                    isModified = Not (BeforeNetworkSettring.TcpipGeneral.Equals(AfterNetworkSettring.TcpipGeneral))
                Case ENetworkKind.Lpr
                    isModified = Not (BeforeNetworkSettring.Lpr.Equals(AfterNetworkSettring.Lpr))
                Case ENetworkKind.RawPort
                    isModified = Not (BeforeNetworkSettring.RawPort.Equals(AfterNetworkSettring.RawPort))
                Case ENetworkKind.Ipp
                    isModified = Not (BeforeNetworkSettring.Ipp.Equals(AfterNetworkSettring.Ipp))
                Case ENetworkKind.Ftpd
                    isModified = Not (BeforeNetworkSettring.Ftpd.Equals(AfterNetworkSettring.Ftpd))
                Case ENetworkKind.FtpClient
                    isModified = Not (BeforeNetworkSettring.FtpClient.Equals(AfterNetworkSettring.FtpClient))
                Case ENetworkKind.Http
                    isModified = Not (BeforeNetworkSettring.Http.Equals(AfterNetworkSettring.Http))
                Case ENetworkKind.MailSend
                    isModified = Not (BeforeNetworkSettring.MailSend.Equals(AfterNetworkSettring.MailSend))
                Case ENetworkKind.MailReceive
                    isModified = Not (BeforeNetworkSettring.MailReceive.Equals(AfterNetworkSettring.MailReceive))
                Case ENetworkKind.Slp
                    isModified = Not (BeforeNetworkSettring.Slp.Equals(AfterNetworkSettring.Slp))
                Case ENetworkKind.Ldap
                    isModified = Not (BeforeNetworkSettring.Ldap.Equals(AfterNetworkSettring.Ldap))
                Case ENetworkKind.Ssl
                    isModified = Not (BeforeNetworkSettring.Ssl.Equals(AfterNetworkSettring.Ssl))
                ' Most kinds map to a property of the same name, but OpenApi uses OpenApiSetting;
                ' likewise Filtering uses IPFiltering and SingleSignOn uses SingleSignOnService
                ' below.
                Case ENetworkKind.OpenApi
                    isModified = Not (BeforeNetworkSettring.OpenApiSetting.Equals(AfterNetworkSettring.OpenApiSetting))
                Case ENetworkKind.Filtering
                    isModified = Not (BeforeNetworkSettring.IPFiltering.Equals(AfterNetworkSettring.IPFiltering))
                Case ENetworkKind.Ntp
                    isModified = Not (BeforeNetworkSettring.Ntp.Equals(AfterNetworkSettring.Ntp))
                Case ENetworkKind.NetWare
                    isModified = Not (BeforeNetworkSettring.NetWare.Equals(AfterNetworkSettring.NetWare))
                Case ENetworkKind.AppleTalk
                    isModified = Not (BeforeNetworkSettring.AppleTalk.Equals(AfterNetworkSettring.AppleTalk))
                Case ENetworkKind.WindowsNetwork
                    isModified = Not (BeforeNetworkSettring.WindowsNetwork.Equals(AfterNetworkSettring.WindowsNetwork))
                Case ENetworkKind.TcpSocket
                    isModified = Not (BeforeNetworkSettring.TcpSocket.Equals(AfterNetworkSettring.TcpSocket))
                Case ENetworkKind.Bonjour
                    isModified = Not (BeforeNetworkSettring.Bonjour.Equals(AfterNetworkSettring.Bonjour))
                Case ENetworkKind.MailReceiveSmtp
                    isModified = Not (BeforeNetworkSettring.MailReceiveSmtp.Equals(AfterNetworkSettring.MailReceiveSmtp))
                Case ENetworkKind.Smime
                    isModified = Not (BeforeNetworkSettring.Smime.Equals(AfterNetworkSettring.Smime))
                Case ENetworkKind.WebDav
                    isModified = Not (BeforeNetworkSettring.WebDav.Equals(AfterNetworkSettring.WebDav))
                Case ENetworkKind.WebService
                    isModified = Not (BeforeNetworkSettring.WebService.Equals(AfterNetworkSettring.WebService))
                Case ENetworkKind.SingleSignOn
                    isModified = Not (BeforeNetworkSettring.SingleSignOnService.Equals(AfterNetworkSettring.SingleSignOnService))
            End Select

            Return isModified
        End Function

        ''' <summary>
        ''' Gives True when the before and after OperationLevel objects are not equal by Equals. A
        ''' Nothing before value throws here, whereas WriteOperationLevelSetting treats a Nothing
        ''' target value as nothing to write.
        ''' </summary>
        Protected Function isModifiedOperationLevel() As Boolean

            ''' Before,Afterの装置情報から動作環境レベル設定を取得
            ''' 
            Dim BeforeOperationLevelSetting As Permanent.COperationLevel = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Dim AfterOperationLevelSetting As Permanent.COperationLevel = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel

            Dim isModified As Boolean
            ''' 動作環境レベル設定が変更されているかの判断
            '''
            isModified = Not (BeforeOperationLevelSetting.Equals(AfterOperationLevelSetting))

            Return isModified
        End Function

        ''' <summary>
        ''' The program page name info lives under Address, not under DeviceAdminSetting, so this
        ''' check is separate from the admin setting checks.
        ''' </summary>
        Protected Function isModifiedProgramPageName() As Boolean

            ''' Before,Afterの装置情報からアドレスを取得
            ''' 
            Dim BeforeProgramPageNameSetting As Address.Parameter.CProgramPageNameInf = m_BeforeDeviceData.Address.ProgramPageNameInf
            Dim AfterProgramPageNameSetting As Address.Parameter.CProgramPageNameInf = m_AfterDeviceData.Address.ProgramPageNameInf

            Dim isModified As Boolean
            ''' アドレス設定が変更されているかの判断
            '''
            isModified = Not (BeforeProgramPageNameSetting.Equals(AfterProgramPageNameSetting))

            Return isModified
        End Function

        ''' <summary>
        ''' Gives True when the before and after Tsi objects in the permanent setting differ by
        ''' Equals.
        ''' </summary>
        Protected Function isModifiedTsiSetting() As Boolean

            ''' Before,Afterの装置情報からTsi設定を取得
            ''' 
            Dim BeforeTsiSetting As Permanent.CTsi = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim AfterTsiSetting As Permanent.CTsi = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            Dim isModified As Boolean
            ''' Tsi設定が変更されているかの判断
            '''
            isModified = Not (BeforeTsiSetting.Equals(AfterTsiSetting))

            Return isModified
        End Function


        ''' <summary>
        ''' Reads the enabled-function info from the device and stores it in
        ''' m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2. If m_SupportApiList lacks this API,
        ''' the call is skipped and counts as success, and that object is left untouched. It returns
        ''' False on a fault reply, on a failed store by SetEnableFunctionInfo2, or on any
        ''' exception; only the fault path fills the LastOapError fields.
        ''' </summary>
        Function GetEnableFunctionInfo2() As Boolean
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
                Return True
            End If
            Dim sRequest As String
            Dim nPriority As Integer
            Dim nCheckValidation As Integer
            Dim sResponse As String
            Dim SerialNumber As String
            'AppReqGetEnableFunctionInfo2
            SerialNumber = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            sRequest = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", _
                                     m_AuthKey, SerialNumber)

            nPriority = 0
            nCheckValidation = 0

            Try
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", sRequest)
                sResponse = m_Req.Request("AppReqGetEnableFunctionInfo2", nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", sResponse)
                ' m_Response holds this reply even when it turns out to be a fault.
                m_Response = sResponse

                '応答情報からフェールコード、リクエストフォルトの確認
                '
                '応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    '応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    '変数に設定する
                    If Not CMessageUtility.SetEnableFunctionInfo2(sResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then
                        ' An Ack reply that cannot be stored into EnableFunctionInfo2 still fails,
                        ' but m_Fault is not set, so the LastOapError fields do not describe this
                        ' failure.
                        Return False
                    End If
                Else
                    'FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    'OpenApiエラー情報取得
                    Me.GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception

                ' Exceptions here return False without any log entry, unlike
                ' WriteOperationLevelSetting.
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Gives True when the before and after fax settings in the permanent setting differ by
        ''' Equals; WriteAdminData uses it to decide whether to call WriteFaxSetting.
        ''' </summary>
        Protected Function isModifiedFaxSetting() As Boolean
            Dim BeforeFaxData As CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim AfterFaxData As CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax

            Return (Not BeforeFaxData.Equals(AfterFaxData))
        End Function

        ''' <summary>
        ''' ライセンス参照設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedReferLicenceSetting() As Boolean
            ' Both values come from PermanentSetting; a Nothing before value throws instead of
            ' counting as a change.
            Dim beforeReferLicenceSetting As CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim afterReferLicenceSetting As CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting

            Return (Not beforeReferLicenceSetting.Equals(afterReferLicenceSetting))
        End Function

        ''' <summary>
        ''' トラックカウンタの回復動作
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報</param>
        ''' <returns>成否(成功:True, 失敗:False)</returns>
        ''' <remarks></remarks>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As DataObjectV521.Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Devices without track support skip the whole clear, and the method reports success.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            'Move AppReq
            Dim tryCount As Integer = 0
            ' tryCount and sleepTime go into the same argument positions that the other requests
            ' in this file use for priority and validation level, so each request here receives 0
            ' and 1000 there.
            Dim sleepTime As Integer = 1000

            Dim seqRes As Boolean = False
            Dim counterRes As Boolean = True

            Dim loopCount As Integer
            Dim trackinfo As DataObjectV521.Device.UserAuth.CTrackInfo
            Dim sCount As String = DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' The progress text is the resource message followed by the 1-based position and
            ' "/total". For example, with 5 tracks, clearing the third sends the message plus
            ' "3/5". Skipped tracks still count in the position, so the shown numbers can jump.
            ' This line runs before the Try, so a Nothing collection throws to the caller.
            Dim sSlash As String = "/" + CStr(_TrackInfoCollection.Count)
            Try
                ' An empty collection skips the loop and returns True. Only tracks flagged
                ' IsExecuteCounterClear get a request; the others are passed over without a
                ' request or log.
                For loopCount = 0 To _TrackInfoCollection.Count - 1
                    If Not _TrackInfoCollection.Item(loopCount).IsExecuteCounterClear Then
                        Continue For
                    End If
                    'クリア動作
                    RaiseEvent NowExcutingStatus(sCount + CStr(loopCount + 1) + sSlash)
                    trackinfo = _TrackInfoCollection.Item(loopCount)


                    'カウンタクリアコマンド発行

                    Dim ClearTrackCounterReq As String = String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>", m_AuthKey, m_LockKey, trackinfo.TrackSetting.TrackID)

                    ' Each request clears one private track by its TrackID with AllItem false, so
                    ' the counters of other tracks are left alone.
                    Me.myLogger.XmlLog("ClearTrackCounter_In", ClearTrackCounterReq)

                    Dim ClearTrackCounterRes As String = m_Req.Request("AppReqClearTrackCounter", tryCount, sleepTime, ClearTrackCounterReq)

                    Me.myLogger.XmlLog("ClearTrackCounter_Out", ClearTrackCounterRes)

                    ' m_Response keeps only the latest reply, so after a full loop it holds the
                    ' last cleared track's response.
                    m_Response = ClearTrackCounterRes

                    If CMessageUtility.IsAck(ClearTrackCounterRes, m_MessageNamespace) = True Then
                        ' The log names the track by TrackName and falls back to TrackInfo when
                        ' the name is Nothing or empty.
                        If _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName.Equals("") Then
                            Me.log("ClearTrackCounter", True, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName)
                        Else
                            Me.log("ClearTrackCounter", True, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackInfo)
                        End If

                    Else
                        ' On the first refused clear, the fault is recorded and the method returns
                        ' False. Counters already cleared for earlier tracks stay cleared, and
                        ' later tracks are not tried.
                        m_Fault = CMessageUtility.GetFault(ClearTrackCounterRes, m_MessageNamespace)
                        GetOpenApiError()
                        If _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName.Equals("") Then
                            Me.log("ClearTrackCounter", False, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackName)
                        Else
                            Me.log("ClearTrackCounter", False, _TrackInfoCollection.Item(loopCount).TrackSetting.TrackInfo)
                        End If

                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Exceptions are logged with the text "Exception" in place of a track name and
                ' return False; m_Fault is not updated on this path.
                Me.log("ClearTrackCounter", False, "Exception")
                Return False
            Finally
            End Try


        End Function

        ''' <summary>
        ''' Adminデータ書込み
        ''' </summary>
        ''' <returns>成否(成功:True, 失敗:False)</returns>
        ''' <remarks></remarks>
        Protected Function WriteAdminData() As Boolean

            ' Each block writes one section only when its check finds that the before and after
            ' data differ, and the blocks run in this fixed order. A failure in the device general
            ' setting only records LastError and moves on. Every other failure sets LastError and
            ' returns False at once, and sections already written stay written. LastError is not
            ' cleared here, so a True result can follow a recorded general-setting error.
            If Me.isModifiedDeviceGeneralSetting Then
                Dim result As Boolean = Me.WriteDeviceGeneralSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            ' Admin, scan and fax failures share GET_OPTION with the general setting, so that code
            ' alone does not show which section failed.
            If Me.isModifiedAdminPermanentSetting Then
                Dim result As Boolean = Me.WriteAdminPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedScanSetting Then
                Dim result As Boolean = Me.WriteScanSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedPowerSetting Then
                Dim result As Boolean = Me.WritePowerSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            If Me.isModifiedFaxSetting Then
                Dim result As Boolean = Me.WriteFaxSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedWeeklyTimerSetting Then
                Dim result As Boolean = Me.WriteWeeklyTimerSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            If Me.isModifiedWorkingDaySetting Then
                Dim result As Boolean = Me.WriteWorkingDaySetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If

            End If

            ' The licence reference setting has its own error code, SET_REFERLICENCESETTING,
            ' unlike the neighbouring sections.
            If Me.isModifiedReferLicenceSetting Then
                Dim result As Boolean = Me.WriteDevicePermanentSetting_ReferLicence()
                If Not result Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            ' This uses the parameterless overload, so a change in any network section triggers
            ' WriteNetworkSetting for the whole network setting.
            If Me.isModifiedNetworkSetting Then
                Dim result As Boolean = Me.WriteNetworkSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' From here on, the panel, OpenAPI app, app group, group affiliation and top menu
            ' failures all set GET_NETWORKSETTING, so LastError alone does not show which of them
            ' failed.
            If Me.isModifiedPanelSetting Then
                Dim result As Boolean = Me.WritePanelSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The app list is written first, then the app icons are deleted and written again, in
            ' that order. A failure at any of the three steps stops the whole write.
            If Me.isModifiedOpenapiAppList Then
                Dim result As Boolean = Me.WriteOpenapiAppList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                result = Me.DeleteOpenapiAppIcon_App()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                result = Me.WriteOpenapiAppIcon_App()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If

            If Me.isModifiedOpenapiAppGroupList Then
                Dim result As Boolean = Me.WriteOpenapiAppGroupList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                ' The loop walks the group list of m_targetDevice, not the after copy. For each
                ' group it writes the icon when IsIconRegistration is set and deletes it
                ' otherwise, addressing the group by Index. The first failing group stops both the
                ' loop and the method.
                For Each cGroup As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If cGroup.IsIconRegistration Then
                        If Not Me.WriteOpenapiAppIcon_Group(cGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    Else
                        If Not Me.DeleteOpenapiAppIcon_Group(cGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If

            If Me.isModifiedGroupAffiliationAppList Then
                Dim result As Boolean = Me.WriteGroupAffiliationAppList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If


            ' The device's top menu list is deleted before the new list is written. If the delete
            ' fails, nothing is written and the method returns False.
            If Me.isModifiedPanelTopMenuList Then
                Dim ret As Boolean = Me.DeletePanelTopMenuList()
                If ret Then
                    Dim result As Boolean = Me.WritePanelTopMenuList()
                    If Not result Then
                        LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                Else
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If Me.isModifiedBoxPermanentSetting Then
                Dim result As Boolean = Me.WriteBoxPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            ' The Android panel check is the last section, so its write runs only after every
            ' earlier changed section has succeeded.
            If Me.isModifiedAndroidPanel Then
                Dim result As Boolean = Me.WriteAndroidPanelPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            ' Reaching here means every changed section was written, except possibly the general
            ' setting, whose failure is recorded only in LastError.
            Return True
        End Function

        ''' <summary>
        ''' Gives True when the Admin part of the permanent setting differs by Equals; a Nothing
        ''' before value throws.
        ''' </summary>
        Protected Function isModifiedAdminPermanentSetting() As Boolean

            Dim BeforeAdminData As CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim AfterAdminData As CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

            Return (Not BeforeAdminData.Equals(AfterAdminData))

        End Function

        ''' <summary>
        ''' The general info sits under DeviceDetailInfo, not PermanentSetting, and a change here
        ''' drives WriteDeviceGeneralSetting, the one write whose failure does not stop
        ''' WriteAdminData.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim BeforeDeviceGeneralInfoData As CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim AfterDeviceGeneralInfoData As CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            Return (Not BeforeDeviceGeneralInfoData.Equals(AfterDeviceGeneralInfoData))
        End Function

        ''' <summary>
        ''' Compares the group affiliation app list under Panel; a True result makes WriteAdminData
        ''' call WriteGroupAffiliationAppList.
        ''' </summary>
        Protected Function isModifiedGroupAffiliationAppList() As Boolean
            Dim beforeData As CGroupAffiliationAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Dim afterData As CGroupAffiliationAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList

            Return (Not beforeData.Equals(afterData))
        End Function

        ''' <summary>
        ''' A True result here makes WriteAdminData write the group list and then write or delete
        ''' every group's icon, not only the icons of changed groups.
        ''' </summary>
        Protected Function isModifiedOpenapiAppGroupList() As Boolean
            Dim beforeData As COpenapiAppGroupList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Dim afterData As COpenapiAppGroupList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

            Return (Not beforeData.Equals(afterData))
        End Function

        ''' <summary>
        ''' A True result here makes WriteAdminData run all three app steps: write the list, delete
        ''' the icons and write the icons.
        ''' </summary>
        Protected Function isModifiedOpenapiAppList() As Boolean
            Dim beforeData As COpenapiAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Dim afterData As COpenapiAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList

            Return (Not beforeData.Equals(afterData))
        End Function

        ''' <summary>
        ''' パネルキー情報変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedPanelSetting() As Boolean
            ' Only the ApplicationKey part of Panel is compared here; the app lists, group lists
            ' and top menu list under Panel have their own checks.
            Dim BeforePanelKey As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CApplicationKey = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim AfterPanelKey As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CApplicationKey = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            Return (Not BeforePanelKey.Equals(AfterPanelKey))
        End Function

        ''' <summary>
        ''' A True result here makes WriteAdminData delete the device's top menu list and then write
        ''' it afresh.
        ''' </summary>
        Protected Function isModifiedPanelTopMenuList() As Boolean
            Dim beforeData As CPanelTopMenuList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Dim afterData As CPanelTopMenuList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList

            Return (Not beforeData.Equals(afterData))
        End Function

        ''' <summary>
        ''' Gives True when the Power settings differ by Equals; its write failure sets GET_POWER.
        ''' </summary>
        Protected Function isModifiedPowerSetting() As Boolean
            Dim BeforePowerData As CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim AfterPowerData As CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

            Return (Not BeforePowerData.Equals(AfterPowerData))
        End Function

        ''' <summary>
        ''' Gives True when the Scan settings differ by Equals; its write failure sets GET_OPTION.
        ''' </summary>
        Protected Function isModifiedScanSetting() As Boolean
            Dim BeforeScanData As CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim AfterScanData As CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan

            Return (Not BeforeScanData.Equals(AfterScanData))
        End Function

        ''' <summary>
        ''' 週間タイマー設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            ' Both values come from PermanentSetting; a Nothing before value throws instead of
            ' counting as a change.
            Dim BeforeWeeklyTimer As CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim AfterWeeklyTimer As CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer

            Return (Not BeforeWeeklyTimer.Equals(AfterWeeklyTimer))
        End Function

        ''' <summary>
        ''' 稼働日設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWorkingDaySetting() As Boolean
            ' Both values come from PermanentSetting; a Nothing before value throws instead of
            ' counting as a change.
            Dim beforeWorkingDaySetting As CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim afterWorkingDaySetting As CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            Return (Not beforeWorkingDaySetting.Equals(afterWorkingDaySetting))
        End Function

        ''' <summary>
        ''' ネットワーク設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedNetworkSetting() As Boolean
            ' Compares the whole network setting with one Equals call, unlike the overload taking
            ' a kind, which narrows the comparison to one section. A Nothing before value throws.
            Dim BeforeNetwork As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim AfterNetwork As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Return (Not BeforeNetwork.Equals(AfterNetwork))
        End Function

    End Class
End Namespace
