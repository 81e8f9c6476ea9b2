' Pushes the pending network settings of the target device to the device, one protocol group per
' request. WriteNetworkSetting goes through the network kinds in a fixed order. It calls the
' matching writer only for kinds that isModifiedNetworkSetting reports as changed, and it stops at
' the first writer that returns False. Each writer shown here builds a fragment with
' CMessageUtility from m_targetDevice's NetworkSetting, wraps it in an AppReqSetDeviceInfoDetail
' message, sends it through m_Req, and logs both the request and the reply with myLogger. The
' writers share instance state: m_Response receives each raw reply, while m_Fault and
' GetOpenApiError record a Fault reply, so after a failed run these describe the request that
' stopped the sequence. Every request embeds the current m_AuthKey and m_LockKey values, so these
' have to be in place before WriteNetworkSetting is called.
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV422.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "変数の定義"


#End Region

#Region "Protectedメソッド"

    ''' <summary>
    ''' Returns True only when every modified kind below was written, or skipped by its writer,
    ''' without a failure. Returns False as soon as one writer reports failure, and later kinds are
    ''' then left unsent.
    ''' </summary>
    Protected Function WriteNetworkSetting() As Boolean
        ' AndAlso short-circuits, so the writer runs only when isModifiedNetworkSetting reports
        ' this kind as changed. An unchanged kind sends no request and cannot make the sequence
        ' fail.
        If (Me.isModifiedNetworkSetting(ENetworkKind.Snmp) AndAlso (Not Me.WriteNetworkSnmpSetting)) Then
            Return False
        End If
        ' The checks run in this fixed order, and each request is sent before the next check
        ' begins. Reordering these blocks changes which settings reach the device before a failure
        ' stops the run.
        If (Me.isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) AndAlso (Not Me.WriteNetworkTcpipGeneral)) Then
            Return False
        End If
        ' Example: Snmp and Lpr are modified and nothing else is. Snmp is written, TcpipGeneral is
        ' passed over, then Lpr is sent. If the Lpr reply is a Fault, this returns False and
        ' RawPort through WebService are never checked. The Snmp request has already gone out and
        ' is not undone here.
        If (Me.isModifiedNetworkSetting(ENetworkKind.Lpr) AndAlso (Not Me.WriteNetworkLpr)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.RawPort) AndAlso (Not Me.WriteNetworkRawPort)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ipp) AndAlso (Not Me.WriteNetworkIpp)) Then
            Return False
        End If
        ' WriteNetworkFtpd returns True without sending anything when the pending security setting
        ' is at the high level. In that case the sequence continues to FtpClient as if Ftpd had
        ' been written.
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ftpd) AndAlso (Not Me.WriteNetworkFtpd)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.FtpClient) AndAlso (Not Me.WriteNetworkFtpClient)) Then
            Return False
        End If
        ' The writers in this file catch every exception and turn it into False. For these kinds,
        ' a failure therefore shows up here only as a False result, never as an exception.
        If (Me.isModifiedNetworkSetting(ENetworkKind.Http) AndAlso (Not Me.WriteNetworkHttp)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.MailSend) AndAlso (Not Me.WriteNetworkMailSend)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.MailReceive) AndAlso (Not Me.WriteNetworkMailReceive)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Slp) AndAlso (Not Me.WriteNetworkSlp)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ldap) AndAlso (Not Me.WriteNetworkLdap)) Then
            Return False
        End If
        ' Kinds without a writer in this file follow the same rule: only their Boolean result
        ' decides whether the chain goes on.
        If (Me.isModifiedNetworkSetting(ENetworkKind.OpenApi) AndAlso (Not Me.WriteNetworkOpenApi)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Filtering) AndAlso (Not Me.WriteNetworkFiltering)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ntp) AndAlso (Not Me.WriteNetworkNtp)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.NetWare) AndAlso (Not Me.WriteNetworkNetWare)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.AppleTalk) AndAlso (Not Me.WriteNetworkAppleTalk)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) AndAlso (Not Me.WriteNetworkWindowsNetwork)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.TcpSocket) AndAlso (Not Me.WriteNetworkTcpSocket)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Bonjour) AndAlso (Not Me.WriteNetworkBonjour)) Then
            Return False
        End If
        ' MailReceiveSmtp is checked separately from MailReceive and much later in the order. A
        ' change to both sends two independent requests, with Slp through Bonjour in between.
        If (Me.isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) AndAlso (Not Me.WriteNetworkMailReceiveSmtp)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Smime) AndAlso (Not Me.WriteNetworkSmime)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.WebDav) AndAlso (Not Me.WriteNetworkWebDav)) Then
            Return False
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.WebService) AndAlso (Not Me.WriteNetworkWebService)) Then
            Return False
        End If
        ' Reached only after all twenty-four checks have passed. If no kind was modified, nothing
        ' is sent, m_Response is left as it was, and the result is still True.
        Return True
    End Function

	''' <summary>
	''' Sends the AppleTalk part of the pending NetworkSetting as a single AppReqSetDeviceInfoDetail
	''' request. Returns True only when CMessageUtility.IsAck accepts the reply; a Fault reply or
	''' any exception gives False.
	''' </summary>
	Public Function WriteNetworkAppleTalk() As Boolean
		' SendMode and TimeOut stay 0 and are passed unchanged to m_Req.Request. Every writer in
		' this file uses the same pair of values.
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		' The outer Try covers building, logging, sending and reply parsing. An exception at any
		' of these steps becomes a False result instead of reaching WriteNetworkSetting.
		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Appletalk As String = CMessageUtility.GetDeviceNetworkSetting_Appletalk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The GetDeviceNetworkSetting_Appletalk string is inserted directly after LockKey,
			' with no enclosing element added here. RequestItem names the group being set, and the
			' same operation name is passed separately to m_Req.Request.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Appletalk)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkAppleTalk_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkAppleTalk_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkAppleTalk", True)
                ' m_Response was set to the raw reply before the Ack test, so after success it
                ' holds the Ack message. Nothing else in the target device data is updated from
                ' the reply.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkAppleTalk", False)
                ' If GetFault or GetOpenApiError throws, the inner Catch discards the exception,
                ' and this path still logs the failure and returns False. When GetFault itself
                ' throws, m_Fault is never reassigned and keeps whatever it held before this call.
                Return False
			End If


		Catch ex As Exception
			'-----------------------------------
			'エラーログ
			'-----------------------------------
            Me.log("WriteNetworkAppleTalk", False)
            ' On this path m_Fault is not touched. m_Response changes only if the exception came
            ' after the reply was stored, so a caller may see data from an earlier request.
            Return False
		End Try

	End Function

	''' <summary>
	''' Writes the Bonjour group using the same steps as WriteNetworkAppleTalk: build the fragment,
	''' wrap it, log it, send it, log the reply, store the reply, then test for Ack.
	''' </summary>
	Public Function WriteNetworkBonjour() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Bonjour As String = CMessageUtility.GetDeviceNetworkSetting_Bonjour(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' As with AppleTalk, the Bonjour fragment follows LockKey directly, and this method
			' adds no wrapping element.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Bonjour)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkBonjour_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkBonjour_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkBonjour", True)
                ' The success log is written before returning. No other state besides m_Response
                ' is changed by an Ack.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkBonjour", False)
                ' Any reply that IsAck rejects is handled as a Fault. m_Fault and the OpenAPI
                ' error are filled in only as far as parsing succeeds, and the result is False
                ' either way.
                Return False
			End If


		Catch ex As Exception
			' This Catch returns False without writing an outcome log. If the exception happened
			' after the request was logged, the _In entry is the only trace of this call.
			Return False
		End Try

	End Function

	''' <summary>
	''' Sends the filtering group. Unlike the AppleTalk and Bonjour writers, this one supplies the
	''' outer Filtering element itself.
	''' </summary>
	Public Function WriteNetworkFiltering() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Filtering As String = CMessageUtility.GetDeviceNetworkSetting_Filtering(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The GetDeviceNetworkSetting_Filtering result sits between <Filtering> and
			' </Filtering>, so that string is used as the element's content. The Ipp, Http, Ldap
			' and NetWare writers follow the same pattern.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Filtering)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkFiltering_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkFiltering_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkFiltering", True)
                ' True is returned only for an Ack. The request itself is never resent, whatever
                ' the outcome.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkFiltering", False)
                ' On a Fault, m_Response still holds the raw Fault reply even when parsing it into
                ' m_Fault failed, so the unparsed text remains available.
                Return False
			End If

		Catch ex As Exception
			' Returns False with no outcome log. m_Fault keeps the value from an earlier request.
			Return False
		End Try

	End Function

	''' <summary>
	''' Writes the FTP client group. It is called from WriteNetworkSetting right after Ftpd and
	''' before Http.
	''' </summary>
	Public Function WriteNetworkFtpClient() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_FtpClient As String = CMessageUtility.GetDeviceNetworkSetting_FtpClient(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The FtpClient fragment is inserted directly after LockKey, the same way as in the
			' AppleTalk, Bonjour, Ftpd, Lpr and mail writers.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_FtpClient)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkFtpClient_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkFtpClient_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkFtpClient", True)
                ' Success is decided only by IsAck on the reply text. The content of the reply is
                ' not otherwise checked.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkFtpClient", False)
                ' The Fault details gathered just before this line are what a caller of
                ' WriteNetworkSetting can read after the chain stops here.
                Return False
			End If

		Catch ex As Exception
			' Exceptions from building the fragment, from logging or from m_Req.Request all end
			' here as False.
			Return False
		End Try

	End Function

	''' <summary>
	''' Writes the FTP server group unless the pending security setting is at the high level. In
	''' that case the step is skipped and reported as a success.
	''' </summary>
	Public Function WriteNetworkFtpd() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		' The skip test sits inside the Try, so an exception while reading the security setting
		' also yields False instead of propagating.
		Try
            '-----------------------------------
            '保留設定内容にセキュリティレベル（高）が含まれる場合、本ステップはスキップ
            '-----------------------------------
            If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() = True) Then
				' Skipping returns True with no request, no log entry and no change to m_Response
				' or m_Fault. The test reads PermanentSetting.Security rather than NetworkSetting,
				' so the outcome depends on the pending security settings and not on the Ftpd
				' data.
				Return True
			End If

            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Ftpd As String = CMessageUtility.GetDeviceNetworkSetting_Ftpd(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' Reached only when the security level is not high. The Ftpd fragment is then inserted
			' after LockKey without an added wrapping element.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Ftpd)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkFtpd_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkFtpd_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkFtpd", True)
                ' An Ack here means the Ftpd request was actually sent, unlike the True returned
                ' by the skip above.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkFtpd", False)
                ' Fault replies are parsed for details in the same way as in the other writers,
                ' and the result is False.
                Return False
			End If

		Catch ex As Exception
			' False is returned without an outcome log on this path.
			Return False
		End Try

	End Function

	''' <summary>
	''' Writes the IPP group. In WriteNetworkSetting it runs after RawPort and before Ftpd.
	''' </summary>
	Public Function WriteNetworkIpp() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Ipp As String = CMessageUtility.GetDeviceNetworkSetting_Ipp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The Ipp fragment is wrapped in an Ipp element here, so GetDeviceNetworkSetting_Ipp
			' supplies only that element's content.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Ipp)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkIpp_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkIpp_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkIpp", True)
                ' Any Ack ends the method with True. The stored m_Response is then the Ack text.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkIpp", False)
                ' A rejected reply leaves m_Fault and the OpenAPI error set as far as parsing
                ' allowed, and the method returns False.
                Return False
			End If

		Catch ex As Exception
			' Returns False without an outcome log. The request log exists only if the exception
			' happened after it was written.
			Return False
		End Try

	End Function

	''' <summary>
	''' Writes the HTTP group. It is checked after FtpClient and before MailSend in
	''' WriteNetworkSetting.
	''' </summary>
	Public Function WriteNetworkHttp() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Http As String = CMessageUtility.GetDeviceNetworkSetting_Http(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The fragment from GetDeviceNetworkSetting_Http goes inside an Http element built
			' here, following the same pattern as Filtering and Ipp.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Http)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkHttp_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkHttp_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkHttp", True)
                ' True follows the success log. The Http settings are considered written once the
                ' device returns an Ack.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkHttp", False)
                ' A Fault stops WriteNetworkSetting at Http, so MailSend and every later kind are
                ' not checked in that run.
                Return False
			End If


		Catch ex As Exception
			' An exception also returns False, with no outcome log and m_Fault unchanged.
			Return False
		End Try

	End Function

	''' <summary>
	''' Writes the LDAP group. This writer logs a failure on both the Fault path and the exception
	''' path.
	''' </summary>
	Public Function WriteNetworkLdap() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Ldap As String = CMessageUtility.GetDeviceNetworkSetting_Ldap(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The Ldap fragment is enclosed in an Ldap element added here around the
			' GetDeviceNetworkSetting_Ldap result.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Ldap)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkLdap_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkLdap_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkLdap", True)
                ' Returns True after logging the success. m_Response holds the Ack reply.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkLdap", False)
                ' The Fault path records details where parsing succeeds, then logs the failure and
                ' returns False.
                Return False
			End If


		Catch ex As Exception
			'-----------------------------------
			'エラーログ
			'-----------------------------------
            Me.log("WriteNetworkLdap", False)
            ' The exception path writes the same failure log as a Fault, so the log alone does not
            ' tell the two cases apart.
            Return False
		End Try

	End Function

	''' <summary>
	''' Writes the LPR group. It is the third kind checked in WriteNetworkSetting, after Snmp and
	''' TcpipGeneral.
	''' </summary>
	Public Function WriteNetworkLpr() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_Lpr As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The Lpr fragment follows LockKey directly, with no element added around it here.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_Lpr)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkLpr_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkLpr_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkLpr", True)
                ' On Ack, the success is logged and True is returned.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkLpr", False)
                ' On a Fault, details are parsed where possible, the failure is logged, and False
                ' is returned.
                Return False
			End If


		Catch ex As Exception
			'-----------------------------------
			'エラーログ
			'-----------------------------------
            Me.log("WriteNetworkLpr", False)
            ' Exceptions are logged as a failure and give False. m_Fault is not changed on this
            ' path.
            Return False
		End Try

	End Function

	''' <summary>
	''' Writes the mail receive group. It runs after MailSend and before Slp.
	''' </summary>
	Public Function WriteNetworkMailReceive() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_MailReceive As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The MailReceive fragment is inserted directly after LockKey, like the MailSend and
			' MailReceiveSmtp fragments.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_MailReceive)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkMailReceive_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkMailReceive_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkLpr", True)
                ' The outcome log entry is written before True is returned.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkLpr", False)
                ' The Fault path parses details where possible and returns False after logging.
                Return False
			End If


		Catch ex As Exception
			'-----------------------------------
			'エラーログ
			'-----------------------------------
            Me.log("WriteNetworkLpr", False)
            ' Exceptions are logged as a failure and return False.
            Return False
		End Try

	End Function

	''' <summary>
	''' Writes the SMTP mail-receive group. It is checked after Bonjour and before Smime,
	''' independently of the MailReceive writer.
	''' </summary>
	Public Function WriteNetworkMailReceiveSmtp() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_MailReceiveSmtp As String = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The MailReceiveSmtp fragment follows LockKey directly, with RequestItem set to
			' MailReceiveSmtp.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_MailReceiveSmtp)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkMailReceive", True)
                ' Success is logged and True is returned. m_Response holds this Ack.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkMailReceive", False)
                ' A Fault reply leads here after the best-effort parse, and the method returns
                ' False.
                Return False
			End If


		Catch ex As Exception
			'-----------------------------------
			'エラーログ
			'-----------------------------------
            Me.log("WriteNetworkMailReceive", False)
            ' An exception is logged as a failure and gives False. Any earlier m_Fault value is
            ' kept.
            Return False
		End Try

	End Function

	''' <summary>
	''' Writes the mail send group. In WriteNetworkSetting it runs right after Http.
	''' </summary>
	Public Function WriteNetworkMailSend() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_MailSend As String = CMessageUtility.GetDeviceNetworkSetting_MailSend(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The MailSend fragment is inserted after LockKey without a wrapping element added
			' here.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_MailSend)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkMailSend_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkMailSend_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkMailSend", True)
                ' Returns True on Ack. Request and reply are both already in the XML log under the
                ' _In and _Out tags.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkMailSend", False)
                ' A Fault stops the chain at MailSend, so MailReceive and later kinds are not
                ' checked.
                Return False
			End If

		Catch ex As Exception
			'-----------------------------------
			'エラーログ
			'-----------------------------------
            Me.log("WriteNetworkMailSend", False)
            ' Exceptions are logged as a failure and return False.
            Return False
		End Try

	End Function

	''' <summary>
	''' Writes the NetWare group. In WriteNetworkSetting it runs after Ntp and before AppleTalk.
	''' </summary>
	Public Function WriteNetworkNetWare() As Boolean
		Dim SendMode As Integer = 0
		Dim TimeOut As Integer = 0

		Try
            '-----------------------------------
            'Requestメッセージセット
            '-----------------------------------
            Dim req_NetWare As String = CMessageUtility.GetDeviceNetworkSetting_NetWare(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
			' The NetWare fragment is wrapped in a NetWare element added here, so the builder's
			' string is used as that element's content.
			Dim request As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NetWare>{2}</NetWare></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, req_NetWare)
            '-----------------------------------
            'Requestメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkNetWare_In", request)
            '-----------------------------------
            'Requestメッセージ発行
            '-----------------------------------
            Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", SendMode, TimeOut, request)
            '-----------------------------------
            'Responseメッセージログ出力
            '-----------------------------------
            Me.myLogger.XmlLog("WriteNetworkNetWare_Out", strResponse)
            '-----------------------------------
            'レスポンスメッセージを保持
            '-----------------------------------
            Me.m_Response = strResponse

            '-----------------------------------
            'Responseメッセージ処理
            '-----------------------------------
            If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
				'-----------------------------------
				'Ackの場合は後処理へ移動
				'-----------------------------------
                Me.log("WriteNetworkNetWare", True)
                ' An Ack returns True, and WriteNetworkSetting then goes on to AppleTalk if that
                ' kind was modified.
                Return True
			Else
				'-----------------------------------
				'Faultの場合
				'-----------------------------------
				Try
					'Faultクラスへの詰め替え処理が失敗した時は処理しない
					Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
					'OpenAPIエラーを取得
					GetOpenApiError()
				Catch ex As Exception
					'Do nothing
				End Try
				'-----------------------------------
				'エラーログ
				'-----------------------------------
                Me.log("WriteNetworkNetWare", False)
                ' The Fault path parses details where possible, logs the failure, and returns
                ' False, which ends WriteNetworkSetting before AppleTalk.
                Return False
			End If

		Catch ex As Exception
			'-----------------------------------
			'エラーログ
			'-----------------------------------
            Me.log("WriteNetworkNetWare", False)
            ' Exceptions are logged as a failure and return False. m_Response changes only if the
            ' reply had already been stored.
            Return False
		End Try

	End Function

#End Region

End Class
End Namespace
