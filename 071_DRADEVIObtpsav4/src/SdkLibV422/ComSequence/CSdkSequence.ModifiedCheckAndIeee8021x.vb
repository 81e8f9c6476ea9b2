' Checks which device setting sections differ between the before and after snapshots, and runs
' single OpenAPI request/response exchanges that read or write device settings. The isModified
' checks compare m_BeforeDeviceData with m_AfterDeviceData one section at a time through each
' section's Equals. Each Get or Write method follows the same path: it builds an XML request
' around m_AuthKey (writes also carry m_LockKey), logs it, sends it through m_Req, logs the reply,
' and keeps it in m_Response. On an acknowledgement the reply goes to a CMessageUtility setter or
' is logged as success; otherwise the parsed fault is stored in m_Fault and GetOpenApiError copies
' its details into the LastOapError fields. Write methods read from DeviceData, while Get methods
' fill DeviceDataB02, so a value fetched here only reaches a later write if something copies it
' across.
Imports System.Text
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports System.Xml.XPath
Imports System.Windows.Forms

Imports System.ComponentModel

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV422.CommonTools
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent


Namespace SdkLibV422.ComSequence
	Partial Public MustInherit Class CSdkSequence
#Region "メンバー変数"

#Region "ModelのDeviceData"

#End Region

#Region "Libの作業領域"

#End Region


#End Region

		''' <summary>
		''' Tells whether one network protocol section was edited, comparing the before snapshot
		''' with the after snapshot. Only the chosen section is compared, so edits in other sections
		''' do not affect the result.
		''' </summary>
		Protected Function isModifiedNetworkSetting(ByVal kind As CSdkSequence.ENetworkKind) As Boolean

			Dim isModified As Boolean

			Dim nwsetBefore As Device.AdminSetting.CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
			Dim nwsetAfter As Device.AdminSetting.CDeviceNetworkSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

			' Each case compares exactly one sub-object of the two network settings with Equals. A
			' kind that has no case here leaves isModified at its default False, so it always
			' reports "not modified".
			Select Case kind
				Case CSdkSequence.ENetworkKind.Snmp
					isModified = Not nwsetBefore.Snmp.Equals(nwsetAfter.Snmp)
				Case CSdkSequence.ENetworkKind.TcpipGeneral
					isModified = Not nwsetBefore.TcpipGeneral.Equals(nwsetAfter.TcpipGeneral)
				Case CSdkSequence.ENetworkKind.Lpr
					isModified = Not nwsetBefore.Lpr.Equals(nwsetAfter.Lpr)
				Case CSdkSequence.ENetworkKind.RawPort
					isModified = Not nwsetBefore.RawPort.Equals(nwsetAfter.RawPort)
				Case CSdkSequence.ENetworkKind.Ipp
					isModified = Not nwsetBefore.Ipp.Equals(nwsetAfter.Ipp)
				Case CSdkSequence.ENetworkKind.Ftpd
					isModified = Not nwsetBefore.Ftpd.Equals(nwsetAfter.Ftpd)
				Case CSdkSequence.ENetworkKind.FtpClient
					isModified = Not nwsetBefore.FtpClient.Equals(nwsetAfter.FtpClient)
				Case CSdkSequence.ENetworkKind.Http
					isModified = Not nwsetBefore.Http.Equals(nwsetAfter.Http)
				Case CSdkSequence.ENetworkKind.MailSend
					isModified = Not nwsetBefore.MailSend.Equals(nwsetAfter.MailSend)
				Case CSdkSequence.ENetworkKind.MailReceive
					isModified = Not nwsetBefore.MailReceive.Equals(nwsetAfter.MailReceive)
				Case CSdkSequence.ENetworkKind.Slp
					isModified = Not nwsetBefore.Slp.Equals(nwsetAfter.Slp)
				Case CSdkSequence.ENetworkKind.Ldap
					isModified = Not nwsetBefore.Ldap.Equals(nwsetAfter.Ldap)
				Case CSdkSequence.ENetworkKind.Ssl
					isModified = Not nwsetBefore.Ssl.Equals(nwsetAfter.Ssl)
				Case CSdkSequence.ENetworkKind.OpenApi
					isModified = Not nwsetBefore.OpenApiSetting.Equals(nwsetAfter.OpenApiSetting)
				Case CSdkSequence.ENetworkKind.Filtering
					isModified = Not nwsetBefore.IPFiltering.Equals(nwsetAfter.IPFiltering)
				Case CSdkSequence.ENetworkKind.Ntp
					isModified = Not nwsetBefore.Ntp.Equals(nwsetAfter.Ntp)
				Case CSdkSequence.ENetworkKind.NetWare
					isModified = Not nwsetBefore.NetWare.Equals(nwsetAfter.NetWare)
				Case CSdkSequence.ENetworkKind.AppleTalk
					isModified = Not nwsetBefore.AppleTalk.Equals(nwsetAfter.AppleTalk)
				Case CSdkSequence.ENetworkKind.WindowsNetwork
					isModified = Not nwsetBefore.WindowsNetwork.Equals(nwsetAfter.WindowsNetwork)
				Case CSdkSequence.ENetworkKind.TcpSocket
					isModified = Not nwsetBefore.TcpSocket.Equals(nwsetAfter.TcpSocket)
				Case CSdkSequence.ENetworkKind.Bonjour
					isModified = Not nwsetBefore.Bonjour.Equals(nwsetAfter.Bonjour)
				Case CSdkSequence.ENetworkKind.MailReceiveSmtp
					isModified = Not nwsetBefore.MailReceiveSmtp.Equals(nwsetAfter.MailReceiveSmtp)
				Case CSdkSequence.ENetworkKind.Smime
					isModified = Not nwsetBefore.Smime.Equals(nwsetAfter.Smime)
				Case CSdkSequence.ENetworkKind.WebDav
					isModified = Not nwsetBefore.WebDav.Equals(nwsetAfter.WebDav)
				Case CSdkSequence.ENetworkKind.WebService
					isModified = Not nwsetBefore.WebService.Equals(nwsetAfter.WebService)
			End Select

			' True means the before and after sections differ and the section needs to be written
			' to the device.
			Return isModified

		End Function 'isModifiedNetworkSetting


		''' <summary>
		''' Same before/after comparison as isModifiedNetworkSetting, applied to the Tsi part of the
		''' permanent settings.
		''' </summary>
		Protected Function isModifiedTsiSetting() As Boolean

			Dim isModified As Boolean

			Dim tsiBefore As Device.AdminSetting.Permanent.CTsi = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
			Dim tsiAfter As Device.AdminSetting.Permanent.CTsi = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

			isModified = Not tsiBefore.Equals(tsiAfter)

			Return isModified

		End Function 'isModifiedTsiSetting


		''' <summary>
		''' Compares the program page name information under Address rather than under
		''' DeviceAdminSetting, using the same before/after snapshots.
		''' </summary>
		Protected Function isModifiedProgramPageName() As Boolean

			Dim isModified As Boolean

			Dim ppnBefore As Device.Address.Parameter.CProgramPageNameInf = m_BeforeDeviceData.Address.ProgramPageNameInf
			Dim ppnAfter As Device.Address.Parameter.CProgramPageNameInf = m_AfterDeviceData.Address.ProgramPageNameInf
			isModified = Not ppnBefore.Equals(ppnAfter)

			Return isModified

		End Function 'isModifiedProgramPageName


        ''' <summary>
        ''' OpenApiのエラーを取得します
        ''' </summary>
        ''' <returns>True:エラー有り False:エラー無し</returns>
        ''' <remarks></remarks>
        ''' 
		Protected Function GetLastOpenApiError() As Boolean
			' With no stored fault there is nothing to report, so the LastOapError fields keep
			' their previous values and the method returns False.
			If m_Fault Is Nothing Then
				log("GetLastOpenApiError", False)
				Return False
			End If

			' Copies the fault request and error details out of the stored fault so that callers
			' can read them after the request method has returned False.
			LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest

			LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

			' エラー詳細を取得
			log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)

			Return True
		End Function 'GetLastOpenApiError


#Region " V6アドレスのチェック "

		Private Shared Function IsV6Address(ByVal source As String) As Boolean
			Try
				Dim ip As System.Net.IPAddress = System.Net.IPAddress.None
				' TryParse reports failure through its return value instead of throwing, and any
				' exception that does occur is caught below and turned into False.
				If System.Net.IPAddress.TryParse(source, ip) Then
					If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then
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

		End Function 'IsV6Address

#End Region


        ''' <summary>
        ''' OpenApiのエラーを取得します
        ''' </summary>
        ''' <returns>True:エラー有り False:エラー無し</returns>
        ''' <remarks></remarks>
        ''' 
		Protected Function GetOpenApiError() As Boolean

			' Every request method in this file calls this right after assigning m_Fault from a
			' non-acknowledged reply, so m_Fault here is the fault of that reply.
			If m_Fault Is Nothing Then
                log("GetLastOpenApiError", False)
				Return False
			End If

			LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
			LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

			' A missing description becomes an empty string, so the log call always receives a
			' string for that argument.
			Dim sErrorDescription As String = ""
			If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
				sErrorDescription = m_Fault.detail.Result.ErrorDescription
			End If

			' エラー詳細を取得
			log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode, LastOapError_ErrorDetails, sErrorDescription)
			Return True
		End Function 'GetOpenApiError


#Region "シーケンスの実行状況を伝えるイベント設定"
#End Region


		''' <summary>
		''' Compares the OperationLevel part of the permanent settings between the before and after
		''' snapshots.
		''' </summary>
		Protected Function isModifiedOperationLevel() As Boolean

			Dim isModified As Boolean

			Dim settingBefore As Device.AdminSetting.Permanent.COperationLevel = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
			Dim settingAfter As Device.AdminSetting.Permanent.COperationLevel = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
			isModified = Not settingBefore.Equals(settingAfter)

			Return isModified

		End Function 'isModifiedOperationLevel


		''' <summary>
		''' Operating Level設定 処理一塊
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteOperationLevelSetting() As Boolean
			' Both values are passed to m_Req.Request unchanged, so every request in this file is
			' sent with 0 for both arguments.
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			' 未設定なら何もしない
			If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
				' An unset OperationLevel means there is nothing to write, so the method reports
				' success without sending any request.
				Return True
			End If

			'WriteDevicePermanentSettingのOperationLevelを設定する
			Try

				' The security level check is passed to the message builder, so the same
				' OperationLevel object can produce different XML depending on the device's
				' Security setting.
				Dim sOapMessage As String = CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, Me.m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
				'requestのメッセージを生成する
				Dim reqOperationLevel As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
																"<RequestItem>OperationLevel</RequestItem>" & _
																"<OperatorInfo>" & _
																"<AuthKey>{0}</AuthKey>" & _
																"</OperatorInfo>" & _
																"<LockKey>{1}</LockKey>" & _
																"{2}" & _
																"</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, m_LockKey, sOapMessage)

				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("WriteOperationLevelSetting_In", reqOperationLevel)

				'リクエストを発行する
				Dim resOperationLevel As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", nTimeout, nLague, reqOperationLevel)

				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("WriteOperationLevelSetting_Out", resOperationLevel)

				'リクエストを保存する
				Me.m_Response = resOperationLevel

				'レスポンスを確認する
				If CMessageUtility.IsAck(resOperationLevel, Me.m_MessageNamespace) = True Then
					'OKの場合
					log("WriteOperationLevelSetting", True)
				Else
					'エラーの場合
					m_Fault = CMessageUtility.GetFault(resOperationLevel, Me.m_MessageNamespace)
					' m_Fault must be assigned before this call, because GetOpenApiError reads the
					' fault from that field rather than from an argument.
					GetOpenApiError()
					log("WriteOperationLevelSetting", False)
					Return False
				End If

				Return True

			Catch ex As Exception
				log("WriteSystemSetting", False)
				Return False
			End Try

		End Function 'WriteOperationLevelSetting

		''' <summary>
		''' EnableFunctionInfoを設定します。
		''' </summary>
		''' <returns>true:成功 false:失敗</returns>
		''' <remarks></remarks>
		Public Function GetEnableFunctionInfo2() As Boolean
			' A device whose supported API list lacks this request is treated as a success with
			' nothing fetched, so callers can run this step on every device.
			If Not Me.m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
				Return True
			End If
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			' Reads the serial number from DeviceDataB02, which therefore must have been filled by
			' an earlier fetch. This line sits outside the Try, so an exception here reaches the
			' caller instead of turning into False.
			Dim sSerialNum As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

			'requestのメッセージを生成する
			Dim reqSystemConnection As String = String.Format("<AppReqGetEnableFunctionInfo2>" & _
																"<OperatorInfo>" & _
																"<AuthKey>{0}</AuthKey>" & _
																"</OperatorInfo>" & _
																"<DeviceSerialNumber>{1}</DeviceSerialNumber>" & _
																"</AppReqGetEnableFunctionInfo2>", Me.m_AuthKey, sSerialNum)

			' Any exception while sending, logging or parsing is swallowed and reported only as
			' False, without setting m_Fault or logging.
			Try
				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", reqSystemConnection)
				'リクエストを発行する
				Dim resSystemConnection As String = Me.m_Req.Request("AppReqGetEnableFunctionInfo2", nTimeout, nLague, reqSystemConnection)
				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", resSystemConnection)
				'リクエストを保存する
				Me.m_Response = resSystemConnection

				'レスポンスを確認する
				If CMessageUtility.IsAck(resSystemConnection, Me.m_MessageNamespace) = True Then
					' An acknowledged reply can still fail if the parser rejects it. In that case
					' the method returns False with m_Fault left unchanged, so GetOpenApiError
					' would report an older fault.
					If CMessageUtility.SetEnableFunctionInfo2(resSystemConnection, Me.m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) = False Then
						Return False
					End If

				Else
					'エラーの場合
					m_Fault = CMessageUtility.GetFault(resSystemConnection, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

#Region "DeviceInfoDetail"

#Region "GetDeviceInfoDetail"
		'NetworkSetting GetDeviceInfoDetail Ieee8021x

		Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
			' Fetches the Ieee8021x section. Unlike the write path, this request carries no
			' LockKey.
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			'requestのメッセージを生成する
			Dim reqIeee8021x As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
														"<RequestItem>Ieee8021x</RequestItem>" & _
														"<OperatorInfo>" & _
														"<AuthKey>{0}</AuthKey>" & _
														"</OperatorInfo>" & _
														"</AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

			Try
				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", reqIeee8021x)
				'リクエストを発行する
				Dim resIeee8021x As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", nTimeout, nLague, reqIeee8021x)
				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", resIeee8021x)
				'リクエストを保存する
				Me.m_Response = resIeee8021x

				'レスポンスを確認する
				If CMessageUtility.IsAck(resIeee8021x, Me.m_MessageNamespace) = True Then
					' The setter's return value is not checked, so an acknowledged reply always
					' yields True even if nothing could be applied to NetworkSetting.
					CMessageUtility.SetIeee8021xSettingEnable(resIeee8021x, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
				Else
					'エラーの場合
					m_Fault = CMessageUtility.GetFault(resIeee8021x, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function 'GetDeviceInfoDetail_Ieee8021x

		'NetworkSetting GetDeviceInfoDetail CertificateVerification

		Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			'requestのメッセージを生成する
			Dim reqCertificateVerification As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
														"<RequestItem>CertificateVerification</RequestItem>" & _
														"<OperatorInfo>" & _
														"<AuthKey>{0}</AuthKey>" & _
														"</OperatorInfo>" & _
														"</AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

			Try
				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", reqCertificateVerification)
				'リクエストを発行する
				Dim resCertificateVerification As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", nTimeout, nLague, reqCertificateVerification)
				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", resCertificateVerification)
				'リクエストを保存する
				Me.m_Response = resCertificateVerification

				'レスポンスを確認する
				If CMessageUtility.IsAck(resCertificateVerification, Me.m_MessageNamespace) = True Then
					' As with Ieee8021x, the result of applying the reply to DeviceDataB02's
					' NetworkSetting is not checked.
					CMessageUtility.SetCertificateVerificationSettingEnable(resCertificateVerification, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
				Else
					'エラーの場合
					m_Fault = CMessageUtility.GetFault(resCertificateVerification, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function 'GetDeviceInfoDetail_CertificateVerification

#End Region

#Region "WriteNetwork"
		''' <summary>
		''' Network Ieee8021x設定 処理一塊
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteNetworkIeee8021x() As Boolean
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			'WriteNetworkIeee8021x

			Try

				'requestのメッセージを生成する
				Dim sOapMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
				' The body is built from DeviceData's NetworkSetting, not from DeviceDataB02, so
				' it writes whatever the caller placed in DeviceData.
				Dim reqWindowsNetwork As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
															"<RequestItem>Ieee8021x</RequestItem>" & _
															"<OperatorInfo>" & _
															"<AuthKey>{0}</AuthKey>" & _
															"</OperatorInfo>" & _
															"<LockKey>{1}</LockKey>" & _
															"{2}" & _
															"</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, m_LockKey, sOapMessage)

				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("WriteNetworkIeee8021x_In", reqWindowsNetwork)

				'リクエストを発行する
				Dim resWindowsNetwork As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", nTimeout, nLague, reqWindowsNetwork)

				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("WriteNetworkIeee8021x_Out", resWindowsNetwork)

				'リクエストを保存する
				Me.m_Response = resWindowsNetwork

				'レスポンスを確認する
				If CMessageUtility.IsAck(resWindowsNetwork, Me.m_MessageNamespace) = True Then
					'OKの場合
					log("WriteNetworkWindowsNetwork", True)
				Else
					'エラーの場合
					Try
						' Fault parsing has its own Try, so a reply that cannot be parsed as a
						' fault still reaches the failure log and the False return below. In that
						' case m_Fault may keep an earlier value.
						m_Fault = CMessageUtility.GetFault(resWindowsNetwork, Me.m_MessageNamespace)
						GetOpenApiError()
					Catch ex As Exception
					End Try

					log("WriteNetworkWindowsNetwork", False)
					Return False
				End If

				Return True

			Catch ex As Exception
				log("WriteNetworkWindowsNetwork", False)
				Return False
			End Try

		End Function 'WriteNetworkIeee8021x


		''' <summary>
		''' Network CertificateVerification設定 処理一塊
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteNetworkCertificateVerification() As Boolean
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			'WriteNetworkCertificateVerification

			Try

				'requestのメッセージを生成する
				Dim sOapMessage As String = CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
				Dim reqCertificateVerification As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
															"<RequestItem>CertificateVerification</RequestItem>" & _
															"<OperatorInfo>" & _
															"<AuthKey>{0}</AuthKey>" & _
															"</OperatorInfo>" & _
															"<LockKey>{1}</LockKey>" & _
															"{2}" & _
															"</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, m_LockKey, sOapMessage)

				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("WriteNetworkCertificateVerification_In", reqCertificateVerification)

				'リクエストを発行する
				Dim resCertificateVerification As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", nTimeout, nLague, reqCertificateVerification)

				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("WriteNetworkCertificateVerification_Out", resCertificateVerification)

				'リクエストを保存する
				Me.m_Response = resCertificateVerification

				'レスポンスを確認する
				If CMessageUtility.IsAck(resCertificateVerification, Me.m_MessageNamespace) = True Then
					'OKの場合
					log("WriteNetworkWindowsNetwork", True)
				Else
					'エラーの場合
					Try
						m_Fault = CMessageUtility.GetFault(resCertificateVerification, Me.m_MessageNamespace)
						GetOpenApiError()
					Catch ex As Exception
					End Try

					log("WriteNetworkWindowsNetwork", False)
					Return False
				End If

				Return True

			Catch ex As Exception
				log("WriteNetworkWindowsNetwork", False)
				Return False
			End Try

		End Function 'WriteNetworkCertificateVerification
#End Region

		''' <summary>
		''' Returns the biometric device type and passes a size back through nSize. Any unrecognised
		''' type, including an empty one, is replaced by Au101, so the caller always receives one of
		''' the two known pairs.
		''' </summary>
		Protected Function GetBioAuthType(ByRef nSize As Integer) As String
			Dim sType As String

			sType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

			' Known pairs: Au101 gives 376 and Au102 gives 536. For example a stored type of
			' "Au102" returns "Au102" with nSize 536.
			If sType = "Au101" Then
				nSize = 376
			ElseIf sType = "Au102" Then
				nSize = 536
			Else
				' The fallback changes the returned type as well as the size, so a caller that
				' compares the result with the stored setting sees a different value.
				sType = "Au101"
				nSize = 376
			End If

			Return sType

		End Function 'GetBioAuthType


		''' <summary>
		''' BoxChangeでパスワードルールが適用されない場合にTrueを返す
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property CanContinueBoxChange() As Boolean
			Get
				' Reads the fault left by the most recent failed request. The success paths in
				' this file never reset m_Fault, so after a later successful call the property
				' still reflects the older failure.
				Try
					If Not m_Fault Is Nothing AndAlso Not m_Fault.detail Is Nothing AndAlso Not m_Fault.detail.Result Is Nothing Then
						' Each level of the fault is checked for Nothing first, and the comparison
						' is an exact, case-sensitive match. A missing ErrorDetails therefore
						' gives False rather than an exception.
						If (E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails)) Then
							Return True
						End If
					End If
				Catch ex As Exception
				End Try
				Return False
			End Get
		End Property
		''' <summary>
		''' Error detail value that CanContinueBoxChange matches against m_Fault's ErrorDetails.
		''' </summary>
		Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

		'Box用　途中で失敗しても

		'************************************************************
		'   機能      : [BoxNameToUserName]の文字数を20バイトまでの文字列にする
		'   返り値    : 20バイト以内の文字列
		'   機能説明  : [BoxNameToUserName]の20バイト以内の文字列を取得する
		'   備考      : エラーが発生したときは空の文字列を返す
		'************************************************************
		Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String

			Dim sReturn As String 'Box名
			Dim sDest As String '生成中Box名
			Dim iCnt As Integer 'カウンタ
			' Nothing and an empty name both give an empty result before any encoding work is
			' done.
			If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
				Return ""
			End If
			'20バイト以内なら変換せずに返す
			If 20 >= Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) Then
				' A name that already fits in 20 Shift-JIS bytes is returned unchanged. In
				' Shift-JIS, ASCII characters take 1 byte and full-width characters take 2, so 20
				' ASCII or 10 full-width characters still fit.
				Return BoxNameToUserName
			End If
			'全角文字でぶつ切りにならないよう考慮
			sReturn = ""
			' sDest grows one character at a time, and sReturn keeps the last prefix that was
			' known to fit.
			sDest = ""
			iCnt = 0
			' The loop runs while the prefix is under 20 bytes. A prefix of exactly 20 bytes ends
			' the loop and is returned whole at the bottom.
			Do While Encoding.GetEncoding("SHIFT-JIS").GetByteCount(sDest) < 20
				sReturn = sDest
				' Substring never runs past the end here, because this branch is reached only when
				' the whole name exceeds 20 bytes, so the loop always ends before the last
				' character.
				sDest = String.Format("{0}{1}", sDest, BoxNameToUserName.Substring(iCnt, 1))

				'バイト数が20バイトを越えれば取得中断
				If Encoding.GetEncoding("SHIFT-JIS").GetByteCount(sDest) > 20 Then
					' Prevents cutting a 2-byte character in half. For example, with 19 ASCII
					' characters followed by a full-width one, sDest reaches 21 bytes and the
					' 19-character prefix is returned.
					Return sReturn
				End If
				iCnt = iCnt + 1
			Loop
			' Reached only when a prefix landed on exactly 20 bytes. For example, 20 ASCII
			' characters from a longer name are returned as they are.
			Return sDest
		End Function

		''' <summary>
		''' System,Connectionの設定の取得
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetDeviceInfoDetail_SystemConnection() As Boolean
			' Fetches the SystemConnection details and stores them under DeviceDetailInfo in
			' DeviceDataB02.
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			'requestのメッセージを生成する
			Dim reqSystemConnection As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
														"<RequestItem>SystemConnection</RequestItem>" & _
														"<OperatorInfo>" & _
														"<AuthKey>{0}</AuthKey>" & _
		"</OperatorInfo>" & _
		"</AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

			Try
				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", reqSystemConnection)
				'リクエストを発行する
				Dim resSystemConnection As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", nTimeout, nLague, reqSystemConnection)
				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", resSystemConnection)
				'リクエストを保存する
				Me.m_Response = resSystemConnection

				'レスポンスを確認する
				If CMessageUtility.IsAck(resSystemConnection, Me.m_MessageNamespace) = True Then
					' The setter's result is ignored, so any acknowledged reply counts as success.
					CMessageUtility.SetSystemConnectionSetting(resSystemConnection, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
				Else
					'エラーの場合
					m_Fault = CMessageUtility.GetFault(resSystemConnection, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
				Return True

			Catch ex As Exception
				Return False
			End Try

		End Function

		Public Function GetDeviceInfoDetail_Bmlinks() As Boolean
			' A device that lists AppReqGetWsdl among its supported APIs skips this request and
			' returns True without touching BmlinksSetting.
			If Me.m_SupportApiList.Contains("AppReqGetWsdl") Then
				'定型帳票対応機種はBmlinksに下記項目がない
				Return True
			End If
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			'requestのメッセージを生成する
			Dim reqSystemConnection As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
														"<RequestItem>Bmlinks</RequestItem>" & _
														"<OperatorInfo>" & _
														"<AuthKey>{0}</AuthKey>" & _
		"</OperatorInfo>" & _
		"</AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

			Try
				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", reqSystemConnection)
				'リクエストを発行する
				Dim resSystemConnection As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", nTimeout, nLague, reqSystemConnection)
				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", resSystemConnection)
				'リクエストを保存する
				Me.m_Response = resSystemConnection

				'レスポンスを確認する
				If CMessageUtility.IsAck(resSystemConnection, Me.m_MessageNamespace) = True Then
					CMessageUtility.SetBmlinksSetting(resSystemConnection, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
				Else
					'エラーの場合
					m_Fault = CMessageUtility.GetFault(resSystemConnection, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
				Return True

			Catch ex As Exception
				Return False
			End Try

		End Function 'GetDeviceInfoDetail_Bmlinks

		''' <summary>
		''' Ssdpの設定の取得
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetDeviceInfoDetail_Ssdp() As Boolean
			' Uses the same AppReqGetWsdl test as GetDeviceInfoDetail_Bmlinks, so those devices
			' also skip the Ssdp fetch and keep their existing SsdpSetting.
			If Me.m_SupportApiList.Contains("AppReqGetWsdl") Then
				'定型帳票対応機種はBmlinksに下記項目がない
				Return True
			End If
			
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0

			'requestのメッセージを生成する
			Dim reqSystemConnection As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
														"<RequestItem>Ssdp</RequestItem>" & _
														"<OperatorInfo>" & _
														"<AuthKey>{0}</AuthKey>" & _
		"</OperatorInfo>" & _
		"</AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

			Try
				'リクエスト送信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", reqSystemConnection)
				'リクエストを発行する
				Dim resSystemConnection As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", nTimeout, nLague, reqSystemConnection)
				'レスポンス受信ログ出力
				Me.myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", resSystemConnection)
				'リクエストを保存する
				Me.m_Response = resSystemConnection

				'レスポンスを確認する
				If CMessageUtility.IsAck(resSystemConnection, Me.m_MessageNamespace) = True Then
					CMessageUtility.SetSsdpSetting(resSystemConnection, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
				Else
					'エラーの場合
					m_Fault = CMessageUtility.GetFault(resSystemConnection, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
				Return True

			Catch ex As Exception
				Return False
			End Try

		End Function 'GetDeviceInfoDetail_Ssdp

#End Region


		''' <summary>
		''' Fetches the Box permanent settings into DeviceDataB02. Among the methods here, it is the
		''' only one that also sets LastError, and only on a non-acknowledged reply.
		''' </summary>
		Public Function GetBoxPermanentSetting() As Boolean
			Dim nTimeout As Integer = 0
			Dim nLague As Integer = 0


			' Get Box
			Dim getBoxReq As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
													"<OperatorInfo>" & _
													"<AuthKey>{0}</AuthKey>" & _
													"</OperatorInfo>" & _
													"<RequestItem>Box</RequestItem>" & _
													"</AppReqGetDevicePermanentSetting>", m_AuthKey)

			Try
				' リクエスト送信ログ出力
				Me.myLogger.XmlLog("GetBoxPermanentSetting_In", getBoxReq)
				' リクエストを発行する---(1)
				Dim sGetBoxRes As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", nTimeout, nLague, getBoxReq)
				' レスポンス受信ログ出力
				Me.myLogger.XmlLog("GetBoxPermanentSetting_Out", sGetBoxRes)
				'リクエストを保存する
				Me.m_Response = sGetBoxRes

				' レスポンスを確認する
				If CMessageUtility.IsAck(sGetBoxRes, Me.m_MessageNamespace) = True Then
					' OKの場合
					If Not CMessageUtility.SetBoxPermanentSetting(sGetBoxRes, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then
						' A reply that is acknowledged but cannot be applied returns False without
						' logging, without setting LastError and without touching m_Fault.
						Return False
					End If
					log("GetBoxPermanentSetting", True)
				Else
					' エラーの場合
					m_Fault = CMessageUtility.GetFault(sGetBoxRes, Me.m_MessageNamespace)
					GetOpenApiError()
					log("GetBoxPermanentSetting", False)
					' GETCONFIG is set only for a device-reported fault. A parse failure or an
					' exception leaves LastError unchanged.
					Me.LastError = ESDKLIBERROR.GETCONFIG
					Return False
				End If

				Return True

			Catch ex As Exception
				log("GetBoxPermanentSetting", False)
				Return False
			End Try

		End Function


	End Class
End Namespace
