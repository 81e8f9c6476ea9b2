' Compares before and after device snapshots to decide which setting groups changed, and runs
' single OpenAPI exchanges that read or write one setting item on the target device. Each exchange
' builds an XML request string carrying m_AuthKey (plus m_LockKey for writes), logs it, sends it
' through m_Req.Request with priority 0 and validation level 0, keeps the raw reply in m_Response
' and branches on CMessageUtility.IsAck. On an Ack, the Get methods parse the reply into
' m_targetDevice.DeviceDataB02 or AdminDeviceInfo, while the Write methods serialize their payload
' from m_targetDevice.DeviceData. On any other reply the fault is parsed into the shared m_Fault,
' GetOpenApiError copies its codes into the LastOapError fields, and CanContinueBoxChange later
' reads the same m_Fault.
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

Imports DRADEVIO.bt.psa.v4.DataObjectV53

Imports DRADEVIO.bt.psa.v4.DataObjectV53.AddressBook

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Permission
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Permission.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.TASK
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.DataObjectV53.User
Imports DRADEVIO.bt.psa.v4.DataObjectV53.User.Functions
Imports DRADEVIO.bt.psa.v4.DataObjectV53.User.[Function]
Imports DRADEVIO.bt.psa.v4.DataObjectV53.User.[Function].Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.User.Setting
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.DataConvertV53

#End Region

Namespace SdkLibV53.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "メンバ変数"

        ''' <summary>
        ''' Reports whether one network setting group differs between m_BeforeDeviceData and
        ''' m_AfterDeviceData by calling Equals on the matching sub-object of each snapshot. The
        ''' result therefore depends on how each setting type defines Equals. The Before sub-object
        ''' must not be Nothing, because Equals is called on it directly and a Nothing value would
        ''' throw instead of counting as a change.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean

            ''' Before,Afterの装置情報からネットワーク設定を取得
            ''' 
            Dim BeforeNetworkSettring As AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim AfterNetworkSettring As AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            ' A kind with no Case below leaves this at the Boolean default, False, so an unlisted
            ' kind is reported as unchanged rather than raising an error.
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
                ' Some kinds map to properties whose names differ from the enum member: OpenApi
                ' reads OpenApiSetting, Filtering reads IPFiltering and SingleSignOn reads
                ' SingleSignOnService. Keep this mapping in step when adding members.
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

            ' True means the chosen group differs between the snapshots. For example, if only the
            ' Ldap object changed, Ldap returns True and Snmp returns False.
            Return isModified
        End Function

        ''' <summary>
        ''' Same Before/After Equals comparison as the network check, applied to the permanent TSI
        ''' setting. The Before Tsi object must be present, since Equals is called on it.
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
        ''' Compares the address book's ProgramPageNameInf between the two snapshots. Like the other
        ''' isModified checks, it needs a non-Nothing Before value and relies on the type's Equals.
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
        ''' Copies FaultRequest and ErrorDetails from the fault left in m_Fault by the last failed
        ''' exchange into the LastOapError fields. It returns True when a fault was present and
        ''' False when there was none. It only reads m_Fault and never clears it, so callers must
        ''' have assigned m_Fault first.
        ''' </summary>
        Protected Function GetLastOpenApiError() As Boolean
            ' エラーフォルトが存在したとき＝エラーだったとき
            If m_Fault IsNot Nothing Then
                'エラーリクエスト情報を取得する
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

                ' Logs with the error-details code only, unlike GetOpenApiError, which also logs
                ' the fault code and description.
                Me.log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
            Else
                ' No fault recorded: the LastOapError fields keep whatever an earlier call stored.
                Me.log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function

        Private Shared Function IsV6Address(ByVal source As String) As Boolean
            Try
                ' The initial None value is overwritten by TryParse. It only gives the ByRef
                ' argument a defined starting value.
                Dim newIp As System.Net.IPAddress = System.Net.IPAddress.None
                If System.Net.IPAddress.TryParse(source, newIp) Then
                    '' 正規のIPアドレス形式かつIPv6アドレスならTrue
                    If newIp.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then
                        ' Parsed successfully and the address family is IPv6.
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Any exception during parsing is treated as "not IPv6" rather than passed to the
                ' caller.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' This is the fault extractor that every exchange in this file calls after storing a
        ''' non-Ack reply in m_Fault. It fills LastOapError_FaultRequest and
        ''' LastOapError_ErrorDetails, then logs the fault code, detail code and description. It
        ''' returns True when a fault existed; callers here ignore the return value and return False
        ''' themselves.
        ''' </summary>
        Protected Function GetOpenApiError() As Boolean
            ' エラーフォルトが存在したとき＝エラーだったとき
            If m_Fault IsNot Nothing Then
                'エラーリクエスト情報を取得する
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
                ' A missing description is logged as an empty string, so the log call always
                ' receives a String in that position.
                Dim ErrorDescription As String = ""
                If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                    ErrorDescription = m_Fault.detail.Result.ErrorDescription
                End If
                ' The fault code comes straight from m_Fault, while the detail code is the value
                ' just copied into LastOapError_ErrorDetails.
                Me.log("GetOpenApiErrorWithErrorDetails", True, _
                    m_Fault.faultcode, LastOapError_ErrorDetails, ErrorDescription)
            Else
                Me.log("GetLastOpenApiError", False)
                ' Reached when a caller invokes this without a stored fault. It leaves the
                ' LastOapError fields untouched.
                Return False
            End If
            Return True
        End Function

#End Region

        ''' <summary>
        ''' Compares the permanent OperationLevel setting between the Before and After snapshots
        ''' using its Equals. The Before object must be present.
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
        ''' 動作環境レベル設定[AppReqSetDevicePermanentSetting]スレッドメソッド
        ''' </summary>
        ''' <returns>正常終了:true/エラー発生:false</returns>
        ''' <remarks></remarks>
        Public Function WriteOperationLevelSetting() As Boolean

            ' Both request parameters stay 0 for every exchange in this file and are passed to
            ' m_Req.Request unchanged.
            Dim nPriority As Integer = 0    ''' 通信優先度
            Dim nCheckValidation As Integer = 0     ''' 事前検証レベル

            ''' 動作環境レベル情報が取得できない場合、処理終了
            '''
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
                ' With no OperationLevel data there is nothing to send. This counts as success, so
                ' a caller chaining writes continues.
                Return True
            End If

            Dim strBody As String
            Dim Req As String
            Dim Response As String

            ' Building the body also reads Security.IsSerurityLevelHigh(), so a Nothing Security
            ' object throws here and lands in the Catch, which returns False.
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
                ' The first argument names the API and must match the root element of Req. Here
                ' both are AppReqSetDevicePermanentSetting with RequestItem OperationLevel.
                Response = m_Req.Request("AppReqSetDevicePermanentSetting", nPriority, nCheckValidation, Req)
                myLogger.XmlLog("WriteOperationLevelSetting_Out", Response)
                ' The raw reply is kept in m_Response before it is checked, so it stays available
                ' to the caller on failure as well as success.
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

                    ' A non-Ack reply has already been parsed into m_Fault and the LastOapError
                    ' fields by this point. The False return tells the caller to stop.
                    Me.log("WriteOperationLevelSetting", False)
                    Return False
                End If

                ' Ack received: the device accepted the OperationLevel write.
                Return True

            Catch ex As Exception

                ' Any exception while building, sending or parsing ends here and yields False.
                ' m_Fault is not updated on this path.
                Me.log("WriteSystemSetting", False)

                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the enable-function list for the device identified by the serial number stored in
        ''' DeviceDataB02. The parsed result goes into
        ''' m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2.
        ''' </summary>
        Function GetEnableFunctionInfo2() As Boolean
            ' A device that does not list this API in m_SupportApiList is skipped and counted as
            ' success, so callers need no separate support check.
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
            ' The serial number is inserted as {1} and the auth key as {0}. The request carries no
            ' LockKey because it only reads.
            sRequest = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", _
                                     m_AuthKey, SerialNumber)

            nPriority = 0
            nCheckValidation = 0

            Try
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", sRequest)
                ' Send and log happen inside the Try, so a transport exception returns False
                ' instead of propagating.
                sResponse = m_Req.Request("AppReqGetEnableFunctionInfo2", nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", sResponse)
                m_Response = sResponse

                '応答情報からフェールコード、リクエストフォルトの確認
                '
                '応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    '応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    '変数に設定する
                    If Not CMessageUtility.SetEnableFunctionInfo2(sResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then
                        ' An Ack whose body CMessageUtility could not parse is also a failure.
                        ' m_Fault is not set in this case.
                        Return False
                    End If
                Else
                    'FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    'OpenApiエラー情報取得
                    Me.GetOpenApiError()
                    ' Unlike the Write methods, this path does not call Me.log; failure is
                    ' reported only through the return value and the LastOapError fields.
                    Return False
                End If

            Catch ex As Exception

                ' Exceptions, including a Nothing DeviceDataB02 chain reached inside the Try, end
                ' as False.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Requests the Ieee8021x item through AppReqGetDeviceInfoDetail and, on Ack, parses it
        ''' into the DeviceDataB02 network setting. WriteNetworkIeee8021x later reads the same item
        ''' from DeviceData instead.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean

            ''ネットワーク設定([AppReqGetDeviceInfoDetail])の詳細要求を生成する
            Dim sRequest As String = "<AppReqGetDeviceInfoDetail>" _
                                          & "<RequestItem>Ieee8021x</RequestItem>" _
                                          & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                                          & "</AppReqGetDeviceInfoDetail>"

            ''本処理部にて要求を発行し、応答を取得する
            ''
            Dim nPriority As Integer = 0            ''通信優先度
            Dim nCheckValidation As Integer = 0     ''事前検証レベル
            Dim sResponse As String

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", sRequest)
                ' The API name is the generic detail getter; the RequestItem element in sRequest
                ' selects which item the device returns.
                sResponse = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", sResponse)
                ' Stored before the Ack check so that a later fault inspection can reach the raw
                ' reply.
                m_Response = sResponse

                ''応答情報からフェールコード、リクエストフォルトの確認
                ''
                ''応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                ''
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ''応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    ''
                    ' IEEE802.1x認証設定 インポート用変数に設定する
                    CMessageUtility.SetIeee8021xSettingEnable(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    ''FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                    ' OpenApiエラー情報取得
                    Me.GetOpenApiError()

                    ' A fault reply has been parsed into m_Fault. The return value of the Set call
                    ' on the Ack branch is not checked, so only a fault or an exception yields
                    ' False.
                    Return False
                End If


                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same exchange pattern as the Ieee8021x getter, with RequestItem CertificateVerification.
        ''' The parsed result lands in the DeviceDataB02 network setting.
        ''' </summary>
        Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean

            ''ネットワーク設定([AppReqGetDeviceInfoDetail])の詳細要求を生成する
            Dim sRequest As String = "<AppReqGetDeviceInfoDetail>" _
                                          & "<RequestItem>CertificateVerification</RequestItem>" _
                                          & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                                          & "</AppReqGetDeviceInfoDetail>"

            ''本処理部にて要求を発行し、応答を取得する
            ''
            Dim nPriority As Integer = 0            ''通信優先度
            Dim nCheckValidation As Integer = 0     ''事前検証レベル
            Dim sResponse As String

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", sRequest)
                ' Sent under the shared AppReqGetDeviceInfoDetail API; only the RequestItem
                ' differs from the other detail getters in this file.
                sResponse = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", sResponse)
                m_Response = sResponse

                ''応答情報からフェールコード、リクエストフォルトの確認
                ''
                ''応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                ''
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ''応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    ''
                    ' 証明書検証設定 インポート用変数に設定する
                    CMessageUtility.SetCertificateVerificationSettingEnable(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    ''FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    ' OpenApiエラー情報取得
                    Me.GetOpenApiError()


                    ' Fault parsed and copied to the LastOapError fields; the caller sees False.
                    Return False
                End If


                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Serializes only the Ieee8021x part of DeviceData's network setting and sends it with
        ''' AppReqSetDeviceInfoDetail. The write needs both m_AuthKey and m_LockKey in the request.
        ''' </summary>
        Public Function WriteNetworkIeee8021x() As Boolean

            '''' 通信優先度
            Dim nPriority As Integer = 0

            '''' 事前検証レベル
            Dim nCheckValidation As Integer = 0

            Dim Req As String
            '''' マシン情報xml生成処理(インポート対象のみ使用)
            Dim Msg As String

            ' Everything from serialization to Ack checking sits in this Try, so any exception
            ' becomes a False return after one log entry.
            Try
                ''' ネットワーク設定のストリームデータ生成 
                Msg = CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ''' 要求生成
                Req = "<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem>" _
                    & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                    & "<LockKey>" & m_LockKey & "</LockKey>" _
                    & Msg & "</AppReqSetDeviceInfoDetail>"

                ''' 本処理部にて要求を発行し、応答を取得する
                '''
                myLogger.XmlLog("WriteNetworkIeee8021x_In", Req)
                ' The reply is declared inside the Try, so it does not exist on the Catch path.
                Dim Response As String = m_Req.Request("AppReqSetDeviceInfoDetail", _
                                                        nPriority, nCheckValidation, Req)
                myLogger.XmlLog("WriteNetworkIeee8021x_Out", Response)
                m_Response = Response

                ' 応答情報からフェールコード、リクエストフォルトの確認
                '
                ' 応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    ' 応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    Me.log("WriteNetworkWindowsNetwork", True)
                Else

                    ' FaultCode情報取得
                    Try
                        ' Fault parsing has its own Try so that an unparseable fault reply still
                        ' reaches the log call and the False return below, instead of jumping to
                        ' the outer Catch. In that case m_Fault may keep a value from an earlier
                        ' exchange.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)

                        ' OpenApiエラー情報取得
                        Me.GetOpenApiError()
                    Catch ex As Exception

                    End Try

                    Me.log("WriteNetworkWindowsNetwork", False)
                    ' Returned for every non-Ack reply, whether or not the fault could be parsed.
                    Return False
                End If

                Return True

            Catch ex As Exception

                Me.log("WriteNetworkWindowsNetwork", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same write flow as WriteNetworkIeee8021x, with RequestItem CertificateVerification and
        ''' the payload serialized from DeviceData's network setting.
        ''' </summary>
        Public Function WriteNetworkCertificateVerification() As Boolean

            '''' 通信優先度
            Dim nPriority As Integer = 0

            '''' 事前検証レベル
            Dim nCheckValidation As Integer = 0

            Dim Req As String
            '''' マシン情報xml生成処理(インポート対象のみ使用)
            Dim Msg As String

            Try
                ''' ネットワーク設定のストリームデータ生成 
                Msg = CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ''' 要求生成
                Req = "<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem>" _
                    & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                    & "<LockKey>" & m_LockKey & "</LockKey>" _
                    & Msg & "</AppReqSetDeviceInfoDetail>"

                ''' 本処理部にて要求を発行し、応答を取得する
                '''
                myLogger.XmlLog("WriteNetworkCertificateVerification_In", Req)
                Dim Response As String = m_Req.Request("AppReqSetDeviceInfoDetail", _
                                                        nPriority, nCheckValidation, Req)
                myLogger.XmlLog("WriteNetworkCertificateVerification_Out", Response)
                m_Response = Response

                ' 応答情報からフェールコード、リクエストフォルトの確認
                '
                ' 応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    ' 応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    Me.log("WriteNetworkWindowsNetwork", True)
                Else

                    ' FaultCode情報取得
                    Try
                        ' Isolated in its own Try for the same reason as in the Ieee8021x write: a
                        ' fault that cannot be parsed must not skip the failure log.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)

                        ' OpenApiエラー情報取得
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

        ''' <summary>
        ''' Returns the biometric device type from DeviceDataB02 and sets nSize through ByRef.
        ''' "Au101" gives 376 and "Au102" gives 536. Any other value, including Nothing or empty, is
        ''' replaced by "Au101" with 376, so the caller always gets a supported pair.
        ''' </summary>
        Protected Function GetBioAuthType(ByRef nSize As Integer) As String
            Dim AuthType As String
            AuthType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
            ' The string comparison is exact and case-sensitive under VB's default Binary option;
            ' "au101" would take the fallback branch.
            If AuthType = "Au101" Then
                '' DMV16 (376Byte)
                nSize = 376
            ElseIf AuthType = "Au102" Then
                '' Fingervein(536Byte)
                nSize = 536
            Else
                ' Fallback: both the returned type and the size are overwritten, so they stay
                ' consistent with each other.
                AuthType = "Au101"
                nSize = 376
            End If
            Return AuthType
        End Function
        ''' <summary>
        ''' GeneralBreachPasswordRulesエラーか確認する
        ''' </summary>
        ''' <value></value>
        ''' <returns>E_GENERALBREACHPASSWORDRULESエラーならTrue</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CanContinueBoxChange() As Boolean
            Get
                ' True only when m_Fault, its detail and its Result all exist and ErrorDetails
                ' equals E_GENERALBREACHPASSWORDRULES. It reads whatever fault the last failed
                ' exchange left, so it must be read right after the failing call.
                Try
                    If m_Fault IsNot Nothing _
                    AndAlso m_Fault.detail IsNot Nothing _
                    AndAlso m_Fault.detail.Result IsNot Nothing Then
                        ' Equals is called on the constant, so a Nothing ErrorDetails simply
                        ' compares unequal and does not throw.
                        If E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails) Then
                            Return True
                        End If
                    End If
                Catch ex As Exception
                End Try
                ' Reached when there is no fault, a different error code, or an exception, which
                ' is swallowed.
                Return False
            End Get
        End Property
        ''' <summary>
        ''' BoxNameをSHIFT-JIS用に変換する
        ''' </summary>
        ''' <param name="BoxNameToUserName"></param>
        ''' <returns>変換後のBoxName</returns>
        ''' <remarks></remarks>
        Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
            ' Cuts the text to at most 20 bytes in Shift-JIS without splitting a double-byte
            ' character. Nothing or empty input returns "". Text of 20 bytes or fewer is returned
            ' unchanged.
            If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
                Return ""
            Else
                ' The limit is checked in encoded bytes, not characters. In Shift-JIS, ASCII takes
                ' 1 byte and full-width Japanese characters take 2, so 10 kanji already reach 20.
                If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20 Then
                    Return BoxNameToUserName
                Else
                    Dim beforeUserName As String = ""
                    Dim afterUserName As String = ""

                    ' count indexes the next source character to append. Because the whole text is
                    ' known to exceed 20 bytes, the loop always stops before count passes the end.
                    Dim count As Integer = 0
                    ' Loops while the prefix is under 20 bytes. A prefix of exactly 20 bytes ends
                    ' the loop and is returned whole.
                    While System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(afterUserName) < 20
                        beforeUserName = afterUserName
                        ' Keeps the previous prefix so that, if this character pushes the size
                        ' past 20, the last prefix that fit can be returned.
                        afterUserName = afterUserName & BoxNameToUserName.Substring(count, 1)

                        ' Example: 19 ASCII characters then a kanji. The prefix reaches 19 bytes,
                        ' the kanji makes it 21, and the 19-character prefix is returned.
                        If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(afterUserName) > 20 Then
                            Return beforeUserName
                        End If

                        ' Advances to the next character only after the grown prefix is confirmed
                        ' to fit.
                        count = count + 1
                    End While
                    ' Example: 25 ASCII characters. The loop stops when the prefix reaches 20
                    ' bytes, and the first 20 characters are returned.
                    Return afterUserName

                End If

            End If

        End Function

        ''' <summary>
        ''' Requests the SystemConnection item and, on Ack, parses it into DeviceDataB02's
        ''' DeviceDetailInfo.SystemConnection. As in the other detail getters, the Set call's result
        ''' is not checked.
        ''' </summary>
        Public Function GetDeviceInfoDetail_SystemConnection() As Boolean

            ''システム接続設定([AppReqGetDeviceInfoDetail])の詳細要求を生成する
            Dim sRequest As String = "<AppReqGetDeviceInfoDetail>" _
                                          & "<RequestItem>SystemConnection</RequestItem>" _
                                          & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                                          & "</AppReqGetDeviceInfoDetail>"

            ''本処理部にて要求を発行し、応答を取得する
            ''
            Dim nPriority As Integer = 0            ''通信優先度
            Dim nCheckValidation As Integer = 0     ''事前検証レベル
            Dim sResponse As String

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", sRequest)
                sResponse = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", sResponse)
                m_Response = sResponse

                ''応答情報からフェールコード、リクエストフォルトの確認
                ''
                ''応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                ''
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ''応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    ''
                    ' システム接続設定 インポート用変数に設定する
                    CMessageUtility.SetSystemConnectionSetting(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
                Else
                    ''FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    ' OpenApiエラー情報取得
                    Me.GetOpenApiError()

                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Bmlinks detail item into DeviceDataB02's BmlinksSetting, but only for devices
        ''' whose m_SupportApiList lacks AppReqGetWsdl.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Bmlinks() As Boolean
            ' When AppReqGetWsdl is listed, no request is sent and True is returned.
            ' BmlinksSetting then keeps whatever value it already had.
            If m_SupportApiList.Contains("AppReqGetWsdl") Then
                Return True
            End If

            '==============================================================================
            ''BMLinks設定([AppReqGetDeviceInfoDetail])の詳細要求を生成する
            Dim sRequest As String = "<AppReqGetDeviceInfoDetail>" _
                                          & "<RequestItem>Bmlinks</RequestItem>" _
                                          & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                                          & "</AppReqGetDeviceInfoDetail>"

            ''本処理部にて要求を発行し、応答を取得する
            ''
            Dim nPriority As Integer = 0            ''通信優先度
            Dim nCheckValidation As Integer = 0     ''事前検証レベル
            Dim sResponse As String
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", sRequest)
                sResponse = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", sResponse)
                m_Response = sResponse

                ''応答情報からフェールコード、リクエストフォルトの確認
                ''
                ''応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                ''
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ''応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    ''
                    ' BMLinksの設定 インポート用変数に設定する
                    CMessageUtility.SetBmlinksSetting(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
                Else
                    'FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                    ' OpenApiエラー情報取得
                    Me.GetOpenApiError()

                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try
            '==============================================================================
        End Function

        ''' <summary>
        ''' Same pattern as the Bmlinks getter, for the Ssdp item stored in DeviceDataB02's
        ''' SsdpSetting.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Ssdp() As Boolean
            ' Skipped with True when AppReqGetWsdl is supported, exactly as in the Bmlinks getter.
            If m_SupportApiList.Contains("AppReqGetWsdl") Then
                Return True
            End If

            '==============================================================================
            ''Ssdp設定([AppReqGetDeviceInfoDetail])の詳細要求を生成する
            Dim sRequest As String = "<AppReqGetDeviceInfoDetail>" _
                                          & "<RequestItem>Ssdp</RequestItem>" _
                                          & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
                                          & "</AppReqGetDeviceInfoDetail>"

            ''本処理部にて要求を発行し、応答を取得する
            ''
            Dim nPriority As Integer = 0            ''通信優先度
            Dim nCheckValidation As Integer = 0     ''事前検証レベル
            Dim sResponse As String
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", sRequest)
                sResponse = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                          nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", sResponse)
                m_Response = sResponse

                ''応答情報からフェールコード、リクエストフォルトの確認
                ''
                ''応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                ''
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ''応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    ''
                    ' Ssdpの設定 インポート用変数に設定する
                    CMessageUtility.SetSsdpSetting(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
                Else
                    'FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                    ' OpenApiエラー情報取得
                    Me.GetOpenApiError()

                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try
            '==============================================================================
        End Function

        'AppReqGetDevicePermanentSetting_Box取得
        Public Function GetBoxPermanentSetting() As Boolean

            ''BOX設定([AppReqGetDevicePermanentSetting])の詳細要求を生成する
            Dim sRequest As String = _
                String.Format("<AppReqGetDevicePermanentSetting>" _
                              & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                              & "<RequestItem>Box</RequestItem>" _
                              & "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            ''本処理部にて要求を発行し、応答を取得する
            ''
            Dim nPriority As Integer = 0            ''通信優先度
            ' Reads the Box permanent setting with AppReqGetDevicePermanentSetting. Here
            ' OperatorInfo precedes RequestItem, the reverse of the element order used by the
            ' detail getters in this file.
            Dim nCheckValidation As Integer = 0     ''事前検証レベル
            Dim sResponse As String

            Try
                myLogger.XmlLog("GetBoxPermanentSetting_In", sRequest)
                ' The API name matches the root element of the request built above.
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", _
                                                nPriority, nCheckValidation, sRequest)
                myLogger.XmlLog("GetBoxPermanentSetting_Out", sResponse)
                m_Response = sResponse

                ''応答情報からフェールコード、リクエストフォルトの確認
                ''
                ''応答情報がエラー応答([faultcode])の場合、Fault情報取得処理後、エラー終了
                ''
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ''応答情報がAck応答([Result])の場合、setxxxxxxx処理へ順次処理を継続
                    ''
                    ' BOX 設定の設定 インポート用変数に設定する
                    If Not CMessageUtility.SetBoxPermanentSetting(sResponse, _
                                                                  m_MessageNamespace, _
                                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then
                        ' An Ack that fails to parse returns False without logging and without
                        ' setting LastError.
                        Return False
                    Else
                        Me.log("GetBoxPermanentSetting", True)
                    End If
                Else
                    ''FaultCode情報取得
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)

                    ' OpenApiエラー情報取得
                    Me.GetOpenApiError()

                    Me.log("GetBoxPermanentSetting", False)
                    ' Of the methods in this file, only this one records ESDKLIBERROR.GETCONFIG in
                    ' LastError when a fault is received.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                ' Reached only after a successful parse into PermanentSetting.Box and a success
                ' log entry.
                Return True

            Catch ex As Exception

                Me.log("GetBoxPermanentSetting", False)

                ' Exceptions are logged as a failure but leave LastError unchanged, unlike the
                ' fault path.
                Return False
            End Try
        End Function
    End Class
End Namespace
