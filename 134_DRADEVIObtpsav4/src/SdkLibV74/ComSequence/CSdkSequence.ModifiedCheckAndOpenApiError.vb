' Compares before and after snapshots of device data to decide which setting groups changed. It
' also runs request/reply exchanges with the device's OpenAPI for the operation level,
' enable-function info, IEEE 802.1x, certificate verification, system connection, Bmlinks and Ssdp
' settings. Each exchange builds an XML body with the shared auth key (and the lock key for
' writes), sends it through m_Req, logs the input and output, and stores the raw reply in
' m_Response. On an ACK the reply is parsed into the target device's data objects. On any other
' reply the fault is parsed into m_Fault and GetOpenApiError copies its details into the
' LastOapError fields, which a caller seeing False reads next. Readers fill DeviceDataB02, while
' writers serialize from DeviceData.
Imports System.Collections.Specialized
Imports System.Net
Imports System.Net.Sockets
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence

    '-------------------------------
    '戻り情報

    '------------------------------------
#Region "ネットワーク設定判定"
    ''' <summary>
    ''' ネットワーク種別ごと変更判定
    ''' </summary>
    ''' <param name="kind"></param>
    ''' <returns></returns>
    Protected Function isModifiedNetworkSetting(kind As ENetworkKind) As Boolean

        ' Both snapshots must be loaded before any isModified call. What counts as a change is
        ' decided entirely by each setting group's own Equals, which is called on the before side,
        ' so a before group must not be Nothing.
        Dim beforeSetting As CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
        Dim afterSetting As CDeviceNetworkSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

        ' Each kind maps to one sub-object of the network setting, and the result is True when
        ' that group differs. A kind with no Case reaches Case Else, where the function ends
        ' without Return, so Visual Basic yields the Boolean default False and that kind is
        ' reported as unchanged.
        Select Case kind
            Case ENetworkKind.Snmp
                Return (beforeSetting.Snmp.Equals(afterSetting.Snmp) = False)
            Case ENetworkKind.TcpipGeneral
                Return (beforeSetting.TcpipGeneral.Equals(afterSetting.TcpipGeneral) = False)
            Case ENetworkKind.Lpr
                Return (beforeSetting.Lpr.Equals(afterSetting.Lpr) = False)
            Case ENetworkKind.RawPort
                Return (beforeSetting.RawPort.Equals(afterSetting.RawPort) = False)
            Case ENetworkKind.Ipp
                Return (beforeSetting.Ipp.Equals(afterSetting.Ipp) = False)
            Case ENetworkKind.Ftpd
                Return (beforeSetting.Ftpd.Equals(afterSetting.Ftpd) = False)
            Case ENetworkKind.FtpClient
                Return (beforeSetting.FtpClient.Equals(afterSetting.FtpClient) = False)
            Case ENetworkKind.Http
                Return (beforeSetting.Http.Equals(afterSetting.Http) = False)
            Case ENetworkKind.MailSend
                Return (beforeSetting.MailSend.Equals(afterSetting.MailSend) = False)
            Case ENetworkKind.MailReceive
                Return (beforeSetting.MailReceive.Equals(afterSetting.MailReceive) = False)
            Case ENetworkKind.Slp
                Return (beforeSetting.Slp.Equals(afterSetting.Slp) = False)
            Case ENetworkKind.Ldap
                Return (beforeSetting.Ldap.Equals(afterSetting.Ldap) = False)
            Case ENetworkKind.Ssl
                Return (beforeSetting.Ssl.Equals(afterSetting.Ssl) = False)
            Case ENetworkKind.OpenApi
                ' The OpenApi kind compares the OpenApiSetting property, and further down
                ' Filtering compares IPFiltering and SingleSignOn compares SingleSignOnService, so
                ' kind names and property names do not always match.
                Return (beforeSetting.OpenApiSetting.Equals(afterSetting.OpenApiSetting) = False)
            Case ENetworkKind.Filtering
                Return (beforeSetting.IPFiltering.Equals(afterSetting.IPFiltering) = False)
            Case ENetworkKind.Ntp
                Return (beforeSetting.Ntp.Equals(afterSetting.Ntp) = False)
            Case ENetworkKind.WindowsNetwork
                Return (beforeSetting.WindowsNetwork.Equals(afterSetting.WindowsNetwork) = False)
            Case ENetworkKind.TcpSocket
                Return (beforeSetting.TcpSocket.Equals(afterSetting.TcpSocket) = False)
            Case ENetworkKind.Bonjour
                Return (beforeSetting.Bonjour.Equals(afterSetting.Bonjour) = False)
            Case ENetworkKind.MailReceiveSmtp
                Return (beforeSetting.MailReceiveSmtp.Equals(afterSetting.MailReceiveSmtp) = False)
            Case ENetworkKind.Smime
                Return (beforeSetting.Smime.Equals(afterSetting.Smime) = False)
            Case ENetworkKind.WebDav
                Return (beforeSetting.WebDav.Equals(afterSetting.WebDav) = False)
            Case ENetworkKind.WebService
                Return (beforeSetting.WebService.Equals(afterSetting.WebService) = False)
            Case ENetworkKind.SingleSignOn
                Return (beforeSetting.SingleSignOnService.Equals(afterSetting.SingleSignOnService) = False)
            Case Else
        End Select

    End Function

    ''' <summary>
    ''' Tsi設定変更の判定
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedTsiSetting() As Boolean
        ' Uses the same before/after rule as the network comparison, applied to the permanent Tsi
        ' settings.
        Dim beforeSetting As DataObjectV74.Device.AdminSetting.Permanent.CTsi = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
        Dim afterSetting As DataObjectV74.Device.AdminSetting.Permanent.CTsi = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

        Return (beforeSetting.Equals(afterSetting) = False)
    End Function

    Protected Function isModifiedProgramPageName() As Boolean
        ' Compares the program page name information held in the address data rather than in the
        ' admin settings.
        Dim beforeSetting As DataObjectV74.Device.Address.Parameter.CProgramPageNameInf = Me.m_BeforeDeviceData.Address.ProgramPageNameInf
        Dim afterSetting As DataObjectV74.Device.Address.Parameter.CProgramPageNameInf = Me.m_AfterDeviceData.Address.ProgramPageNameInf

        Return (beforeSetting.Equals(afterSetting) = False)
    End Function

    Protected Function isModifiedProgramPageNameVLAN() As Boolean
        ' Uses the separate VLAN snapshot pair, which is state apart from m_BeforeDeviceData and
        ' m_AfterDeviceData and has to be loaded on its own before this is called.
        Dim beforeSetting As DataObjectV74.Device.Address.Parameter.CProgramPageNameInf = Me.m_BeforeDeviceDataVLAN.Address.ProgramPageNameInf
        Dim afterSetting As DataObjectV74.Device.Address.Parameter.CProgramPageNameInf = Me.m_AfterDeviceDataVLAN.Address.ProgramPageNameInf

        Return (beforeSetting.Equals(afterSetting) = False)
    End Function

    ''' <summary>
    '''　共通紙設定変更の判定
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedCommonPaperHandlingSetting() As Boolean
        ' Compares the permanent common paper handling settings with the same before/after rule.
        Dim beforeSetting As DataObjectV74.Device.AdminSetting.Permanent.CCommonPaperHandling = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
        Dim afterSetting As DataObjectV74.Device.AdminSetting.Permanent.CCommonPaperHandling = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling

        Return (beforeSetting.Equals(afterSetting) = False)
    End Function

#End Region

    ''<summary>
    ''最後に発生したOPENAPIエラー情報を取得するメンバ
    ''<summary>
    Protected Function GetLastOpenApiError() As Boolean
        'Faultオブジェクトからエラーコード情報を取得
        If m_Fault IsNot Nothing Then
            ' FaultRequest and ErrorDetails are copied out so they stay readable after m_Fault is
            ' replaced by a later exchange. detail and Result are read without the Nothing checks
            ' that CanContinueBoxChange performs.
            Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
            Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
            Me.log("GetLastOpenApiErrorWithErrorCode", True, Me.LastOapError_ErrorDetails)
        Else
            ' With no stored fault this logs a failure and returns False, and LastOapError values
            ' from an earlier fault are left as they were.
            Me.log("GetLastOpenApiError", False)
            'Faultオブジェクトがセットされていない場合エラー
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' アドレスチェック
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    Private Shared Function IsV6Address(ByVal source As String) As Boolean
        Dim address As IPAddress
        Try
            ' address is preset so it is definitely assigned before being passed ByRef to
            ' TryParse.
            address = IPAddress.None
            If IPAddress.TryParse(source, address) Then
                If address.AddressFamily = AddressFamily.InterNetworkV6 Then Return True
                Return False
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''<summary>
    ''最後に発生したOPENAPIエラー情報を取得するメンバ
    ''<summary>
    Protected Function GetOpenApiError() As Boolean
        'Faultオブジェクトからエラーコード情報を取得
        If m_Fault IsNot Nothing Then
            ' Copies the same two fields as GetLastOpenApiError, but the log entry also carries
            ' the fault's faultcode and description. A missing description is logged as an empty
            ' string rather than Nothing.
            Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
            Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
            Dim ErrorDescription As String = ""
            If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                ErrorDescription = m_Fault.detail.Result.ErrorDescription
            End If
            Me.log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode, Me.LastOapError_ErrorDetails, ErrorDescription)
        Else
            ' The no-fault case logs under the GetLastOpenApiError name, so both methods produce
            ' the same log entry here.
            Me.log("GetLastOpenApiError", False)
            'Faultオブジェクトがセットされていない場合エラー
            Return False
        End If
        Return True
    End Function

#Region "起動モード設定"
    ''' <summary>
    ''' 操作レベル設定 の設定値変更を判定する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function isModifiedOperationLevel() As Boolean
        ' True when the permanent operation level differs between the snapshots, judged by
        ' COperationLevel.Equals.
        Dim before As DataObjectV74.Device.AdminSetting.Permanent.COperationLevel = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
        Dim after As DataObjectV74.Device.AdminSetting.Permanent.COperationLevel = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
        Return (before.Equals(after) = False)
    End Function
    ''' <summary>
    ''' 操作レベル設定を更新する
    ''' </summary>
    Public Function WriteOperationLevelSetting() As Boolean

        Dim messageBody As String
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0

        ' A Nothing OperationLevel means there is nothing to write, so the method reports success
        ' without contacting the device.
        If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
            Return True
        Else
            Try
                ' 1. setDevicePermanentSetting
                '   request
                Dim body As String = CMessageUtility.GetPermanentSettingOperationLevelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh, m_targetDevice)

                ' The fragment from CMessageUtility is built from the operation level, the
                ' high-security flag and the device, then wrapped with the auth key and lock key.
                ' This method inserts all values exactly as they are.
                messageBody = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, body)
                myLogger.XmlLog("WriteOperationLevelSetting_In", messageBody)
                ' The raw reply is logged and kept in m_Response before the ACK check, so callers
                ' can inspect it whether the write succeeded or failed.
                response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", apicallcount, apicountlimit, messageBody)

                myLogger.XmlLog("WriteOperationLevelSetting_Out", response)
                'レスポンスをプロパティへ格納
                Me.m_Response = response
                ' A non-ACK reply is not an exception. The fault is parsed from the reply text and
                ' GetOpenApiError copies its details into the LastOapError fields before False is
                ' returned.
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteOperationLevelSetting", True)
                Else
                    'ACK でない場合、FaultオブジェクトとBody情報を格納
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOperationLevelSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception from message building, the request or reply parsing ends here as
                ' False without setting m_Fault. The LastOapError fields may then still describe
                ' an earlier fault.
                log("WriteSystemSetting", False)
                Return False
            End Try
        End If

    End Function
#End Region

#Region "費用回収"
    '''<summary>
    '''解除コード設定取得設計処理を行うメンバ
    '''<summary>
    Public Function GetEnableFunctionInfo2() As Boolean
        ' 1.API対応チェック
        If (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
            ' 2.シーケンス
            ' メッセージの作成
            Dim serial As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            ' The request is only sent when the device lists AppReqGetEnableFunctionInfo2 among
            ' its supported APIs. The serial number it carries is taken from DeviceDataB02.
            Dim messageBody As String = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", Me.m_AuthKey, serial)
            Dim response As String
            Dim apicallcount As Integer = 0
            Dim apicountlimit As Integer = 0
            Try
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", messageBody)
                response = Me.m_Req.Request("AppReqGetEnableFunctionInfo2", apicallcount, apicountlimit, messageBody)
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", response)

                'レスポンスをプロパティへ格納

                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' An ACK whose content cannot be stored into EnableFunctionInfo2 still returns
                    ' False, but m_Fault is not set in that case, so the LastOapError fields do
                    ' not explain this failure.
                    If CMessageUtility.SetEnableFunctionInfo2(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) = False Then
                        'データオブジェクトへの格納に失敗
                        Return False
                    End If
                Else
                    'ACK でない場合、FaultオブジェクトとBody情報を格納
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions return False without touching m_Fault.
                Return False
            End Try
        End If
        ' An unsupported API counts as success and nothing is read, so EnableFunctionInfo2 keeps
        ' whatever it held before.
        Return True
    End Function

#End Region

#Region "認証設定"
    ''' <summary>
    ''' IEEE 802.1xのENABLE設定を取得する
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
        ' メッセージの作成
        Dim messageBody As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", messageBody)
            ' AppReqGetDeviceInfoDetail is shared by every detail reader here, and the RequestItem
            ' element (Ieee8021x in this case) selects which detail the device returns.
            response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", apicallcount, apicountlimit, messageBody)
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", response)

            'レスポンスをプロパティへ格納
            Me.m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The return value of SetIeee8021xSettingEnable is not used, so any ACK leads to
                ' True. Parsed values land in DeviceDataB02's network setting.
                CMessageUtility.SetIeee8021xSettingEnable(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

            Else
                'ACK でない場合、FaultオブジェクトとBody情報を格納
                Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' サーバー証明書の検証設定を取得する
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
        ' メッセージの作成
        Dim messageBody As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", messageBody)
            response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", apicallcount, apicountlimit, messageBody)
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", response)

            'レスポンスをプロパティへ格納
            Me.m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Same as the IEEE 802.1x reader: the parse result is ignored and the values go
                ' into DeviceDataB02's network setting.
                CMessageUtility.SetCertificateVerificationSettingEnable(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

            Else
                'ACK でない場合、FaultオブジェクトとBody情報を格納
                Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' IEEE 802.1x設定を更新する
    ''' </summary>
    ''' <returns></returns>
    Public Function WriteNetworkIeee8021x() As Boolean
        Dim messageBody As String
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0

        Try
            ' 1. setDeviceInfoDetail
            '   request
            Dim value As String = CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' The fragment is serialized from DeviceData, the state to be written, not from
            ' DeviceDataB02, which the readers fill. It is placed after the lock key inside the
            ' request element.
            messageBody = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, value)
            myLogger.XmlLog("WriteNetworkIeee8021x_In", messageBody)
            response = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apicallcount, apicountlimit, messageBody)
            myLogger.XmlLog("WriteNetworkIeee8021x_Out", response)

            'レスポンスをプロパティへ格納
            Me.m_Response = response

            If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                'ACK でない場合、FaultオブジェクトとBody情報を格納
                Try
                    ' Fault parsing has its own Try. If it throws, the exception is discarded and
                    ' the method still logs and returns False, but m_Fault keeps its previous
                    ' value and the LastOapError fields may describe an older error.
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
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
    End Function

    ''' <summary>
    ''' サーバー証明書の検証設定を更新する
    ''' </summary>
    ''' <returns></returns>
    Public Function WriteNetworkCertificateVerification() As Boolean
        Dim messageBody As String
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0

        Try
            ' 1. setDeviceInfoDetail
            '   request
            Dim value As String = CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' Follows the same flow as WriteNetworkIeee8021x, with RequestItem
            ' CertificateVerification and the fragment again taken from DeviceData.
            messageBody = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, value)
            myLogger.XmlLog("WriteNetworkCertificateVerification_In", messageBody)
            response = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apicallcount, apicountlimit, messageBody)
            myLogger.XmlLog("WriteNetworkCertificateVerification_Out", response)

            'レスポンスをプロパティへ格納
            Me.m_Response = response

            If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                'ACK でない場合、FaultオブジェクトとBody情報を格納
                Try
                    ' As in the IEEE 802.1x writer, a fault that cannot be parsed is swallowed, so
                    ' False is returned with possibly stale fault details.
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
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
    End Function

    ''' <summary>
    ''' 生体認証機種の内部型を取得する
    ''' </summary>
    ''' <param name="nSize"></param>
    ''' <returns></returns>
    Protected Function GetBioAuthType(ByRef nSize As Integer) As String
        Dim bioType As String
        ' The size is returned through ByRef nSize alongside the type. "Au101" gives 376 and
        ' "Au102" gives 536. Any other stored value falls back to "Au101" with 376, so callers
        ' always get one of these two pairs, and the stored setting itself is not changed.
        bioType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        If bioType = "Au101" Then
            nSize = 376
        ElseIf bioType = "Au102" Then
            nSize = 536
        Else
            bioType = "Au101"
            nSize = 376
        End If
        Return bioType
    End Function

#End Region


    ''' <summary>
    ''' UserNameに「&%""';:,」が含まれていたり、長すぎたりした場合、変更を中止する。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CanContinueBoxChange() As Boolean
        Get
            Try
                ' Each level of the fault chain is checked before ErrorDetails is read. The result
                ' is True only when the currently stored fault's ErrorDetails equals
                ' E_GENERALBREACHPASSWORDRULES. No fault, any other detail, or an exception during
                ' the check all give False. The value follows m_Fault, so it has to be read right
                ' after the failing exchange.
                If (Me.m_Fault IsNot Nothing AndAlso Me.m_Fault.detail IsNot Nothing AndAlso Me.m_Fault.detail.Result IsNot Nothing) Then
                    If E_GENERALBREACHPASSWORDRULES.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                        Return True
                    End If
                End If
            Catch ex As Exception
            End Try
            Return False
        End Get
    End Property

    ''' <summary>
    ''' boxName を UserName に設定可能な長さの文字列にかえす
    ''' </summary>
    ''' <param name="BoxNameToUserName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
        ' Nothing or empty input gives an empty string. Text of at most 20 Shift-JIS bytes is
        ' returned unchanged, so truncation only happens for longer text.
        If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then Return ""
        If Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20 Then
            Return BoxNameToUserName
        End If
        Dim temp As String
        Dim temp2 As String
        temp = ""
        temp2 = ""
        Dim temp_count As Integer = 0
        ' Builds the result one character at a time, with temp holding the last prefix that
        ' fitted. Example: 19 one-byte characters followed by a two-byte one; after 19 steps temp2
        ' is 19 bytes, adding the next character makes 21, so the 19-byte temp is returned. With
        ' only one-byte characters the loop stops once temp2 is exactly 20 bytes and returns it.
        While Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(temp2) < 20
            temp = temp2
            temp2 = String.Format((temp2 + "{0}"), BoxNameToUserName.Substring(temp_count, 1))
            If Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(temp2) > 20 Then
                Return temp
            End If
            temp_count += 1
        End While
        Return temp2
    End Function


#Region "データ移行"
    ''' <summary>
    ''' Reads the SystemConnection detail into DeviceDataB02's device detail info, using the same
    ''' request, logging, ACK and fault flow as the other detail readers. As with them, the parse
    ''' result is not checked.
    ''' </summary>
    Public Function GetDeviceInfoDetail_SystemConnection() As Boolean
        ' メッセージの作成
        Dim messageBody As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", messageBody)
            response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", apicallcount, apicountlimit, messageBody)
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", response)

            'レスポンスをプロパティへ格納
            Me.m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                CMessageUtility.SetSystemConnectionSetting(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
            Else
                'ACK でない場合、FaultオブジェクトとBody情報を格納
                Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetDeviceInfoDetail_Bmlinks() As Boolean
        ' When the device supports AppReqGetWsdl, the Bmlinks read is skipped and counted as
        ' success, leaving BmlinksSetting untouched. Only devices without that API are asked for
        ' the Bmlinks detail.
        If m_SupportApiList.Contains("AppReqGetWsdl") Then
            Return True
        End If
        ' メッセージの作成
        Dim messageBody As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", messageBody)
            response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", apicallcount, apicountlimit, messageBody)
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", response)

            'レスポンスをプロパティへ格納
            Me.m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Parsed values go into DeviceDataB02's BmlinksSetting, and the return value of
                ' SetBmlinksSetting is not used.
                CMessageUtility.SetBmlinksSetting(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
            Else
                'ACK でない場合、FaultオブジェクトとBody情報を格納
                Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetDeviceInfoDetail_Ssdp() As Boolean
        ' Uses the same AppReqGetWsdl gate as the Bmlinks reader: supporting devices skip the Ssdp
        ' read and report success with SsdpSetting unchanged.
        If m_SupportApiList.Contains("AppReqGetWsdl") Then
            Return True
        End If
        ' メッセージの作成
        Dim messageBody As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
        Dim response As String
        Dim apicallcount As Integer = 0
        Dim apicountlimit As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", messageBody)
            response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", apicallcount, apicountlimit, messageBody)
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", response)

            'レスポンスをプロパティへ格納
            Me.m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Parsed values go into DeviceDataB02's SsdpSetting, and any ACK yields True
                ' regardless of what was stored.
                CMessageUtility.SetSsdpSetting(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
            Else
                'ACK でない場合、FaultオブジェクトとBody情報を格納
                Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
End Class
End Namespace
