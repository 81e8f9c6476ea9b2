' Adds single-request device steps to the sequence class, plus error and fault types. Each step
' builds an XML request around m_AuthKey, sends it through m_Req, logs both sides with myLogger
' and keeps the raw reply in m_Response. On a non-Ack reply it fills m_Fault with
' CMessageUtility.GetFault and then calls GetOpenApiError. Parsed results land in m_targetDevice,
' while the isModified checks compare the m_BeforeDeviceData and m_AfterDeviceData snapshots one
' section at a time. GetExternalCertificateDetails walks the list that GetExternalCertificateInfo
' rebuilds, and WriteNetworkTcpipGeneralSequence orders two writes by the IPsec state already
' read. The Data namespace holds an XmlRoot-mapped Fault shape and a copyable, comparable error
' list.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Box.Column
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Copy.Column
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Fax.Column
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.PostScript.Column
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Print.Column
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Scan.Column
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AuditInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserInfo.Abbr
Imports DRADEVIO.bt.psa.v4.logIfTypeV611
Imports DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV611.Common
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Threading.Thread

#Region "NameSpace Alias"

Imports Action = DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence.Common.CommonAuthenticationV611.Action
Imports EAMLoginResult = DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence.Common.CommonAuthenticationV611.EAMLoginResult
Imports EFunctionDisplaySetting = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Login.Parameter.CLoginFunctionDisplayTypeParam.EDisplaySetting
Imports ELoginFunctionDisplayType = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Login.Parameter.CLoginFunctionDisplayType.ELoginFunctionDisplayType
#End Region 'NameSpace Alias

Namespace SdkLibV611.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Core Variables"
        '動作対象機器コレクション


#End Region 'Core Variables

#Region "Sequence Enumerator"


#End Region

#Region "GetPanelPatternSetting"
        ''' <summary>
        ''' Fetches the panel pattern setting and, on Ack, parses it into
        ''' DeviceDataB02.Authentication.AuthCustomPatternSetting. A Fault reply returns False after
        ''' m_Fault is filled. Any exception also returns False, but leaves m_Fault as it was.
        ''' </summary>
        Public Function GetPanelPatternSetting() As Boolean
            Dim uidManagement As Integer = 0
            Dim pidManagement As Integer = 0

            Dim req As String = String.Format("<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", m_AuthKey)
            Try
                '通信処理。
                '    Requestメッセージを送信し、Responseメッセージを受信す。
                myLogger.XmlLog("GetPanelPatternSetting_In", req)
                ' The request is sent under its operation name with the management counters
                ' starting at 0, the same way as in every other step here.
                Dim res As String = m_Req.Request("AppReqGetPanelPatternSetting", uidManagement, pidManagement, req)
                myLogger.XmlLog("GetPanelPatternSetting_Out", res)
                ' The raw reply is kept even when it turns out to be a Fault, so the last exchange
                ' can still be inspected after a False result.
                m_Response = res
                '通信電文(Response)の検証。
                '    受信したResponseメッセージを検証し、Ack以外の場合は以降処理をスキップす
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' Parsing writes into the existing AuthCustomPatternSetting object rather than
                    ' returning a value, so the target must already exist on DeviceDataB02.
                    CMessageUtility.SetPanelPatternSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
                Else
                    ' m_Fault is set before GetOpenApiError runs; every step in this file keeps
                    ' that order.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception

                ' Exceptions from sending or parsing end here without touching m_Fault.
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "isModifiedPrintEasyAuthentication"
        ''' <summary>
        ''' True when the PrintEasyAuthentication section differs between the before and after
        ''' snapshots, judged by that type's own Equals. The before value must not be Nothing, or
        ''' the call throws NullReferenceException.
        ''' </summary>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean
            Dim beforeParam As CPrintEasyAuthentication = m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Dim afterParam As CPrintEasyAuthentication = m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication

            Dim retValue As Boolean = Not beforeParam.Equals(afterParam)
            Return retValue

        End Function
#End Region

#Region "isModifiedAuthDataSearch"
        ''' <summary>
        ''' Same before/after test for the AuthDataSearch section; a Nothing before value throws in
        ''' the same way.
        ''' </summary>
        Protected Function isModifiedAuthDataSearch() As Boolean
            Dim beforeParam As CAuthDataSearch = m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            Dim afterParam As CAuthDataSearch = m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch

            Dim retValue As Boolean = Not beforeParam.Equals(afterParam)
            Return retValue

        End Function
#End Region


#Region "isModifiedAndroidPanel"
        ''' <summary>
        ''' Same before/after test for the AndroidPanel part of the network settings, the section
        ''' WriteAndroidPanelPermanentSetting sends.
        ''' </summary>
        Protected Function isModifiedAndroidPanel() As Boolean
            Dim beforeParam As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CAndroidPanel = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            Dim afterParam As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CAndroidPanel = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            Dim retValueTemp As Boolean = Not beforeParam.Equals(afterParam)

            Return retValueTemp
        End Function
#End Region

#Region "GetConfigFile"

        ''' <summary>
        ''' Pulls the card-authentication config file from the device, decrypts and checks it with
        ''' the admin password, then copies its attributes into CardAuthAttributeSetting. It does
        ''' nothing unless DeviceAuthMethod is CardAuth. A failed check, a missing plugin, a Fault
        ''' reply and a swallowed read error all return True. Only an exception escaping the outer
        ''' Try reaches the end of the function, which yields Boolean's default, False.
        ''' </summary>
        Public Function GetConfigFile() As Boolean

            Dim configTempFilePath As String = ""
            ' The temp folder sits under the per-user local application data folder, for example
            ' LocalApplicationData followed by DRADEVIO and PSDA.
            Dim reqSubFolder As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim folderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            folderPath = folderPath & reqSubFolder

            Dim uidManagement As Integer = 0
            Dim pidManagement As Integer = 0
            Dim input As Boolean = False
            Dim output As Boolean = False
            Dim urlPath As String = "0"

            Try
                'SetupSettingCardAuth_CardAuth未設定（選択されていない）の場合、本処理は呼ばない
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth" Then
                    Return True
                End If
                '機器から吸い出したコンフィグファイルを保存するパスを指定する
                Dim uid As Integer = 0
                ' A random suffix from m_rnd keeps names distinct; Next() returning 4711 gives
                ' configtemp_4711.bin under Systemdata\data. folderPath is joined into the format
                ' string before {0} is filled.
                configTempFilePath = String.Format(folderPath & "\Systemdata\data\configtemp_{0}.bin", m_rnd.Next())

                ' A leftover file with the same name is removed first, so the bytes read below can
                ' only come from this exchange.
                If File.Exists(configTempFilePath) Then
                    File.Delete(configTempFilePath)
                End If

                ' The request carries only the AuthKey; the file itself is not part of the XML
                ' reply text.
                Dim req As String = String.Format("<AppReqGetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", m_AuthKey)
                myLogger.XmlLog("GetConfigFile_In", req)
                ' This overload also takes configTempFilePath and output; the config bytes are
                ' later read back from that same path.
                Dim res As String = m_Req.Request("AppReqGetConfigFile", uidManagement, pidManagement, req, _
                                               configTempFilePath, output)
                m_Response = res
                myLogger.XmlLog("GetConfigFile_Out", res)

                'デバッグ用
                myLogger.log(configTempFilePath, "GetConfigFile_AttachmentFile", "")

                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    ' Success is logged as soon as the reply is an Ack, before the file content
                    ' has been checked.
                    log("GetConfigFile", True)

                    ' Any failure while reading, decrypting or analysing the file is caught by the
                    ' inner Catch and ignored, so control goes on to Return True below.
                    Try
                        'コンフィグファイルの改ざんチェック
                        Dim configBytes As Byte() = System.IO.File.ReadAllBytes(configTempFilePath)
                        Dim configData As Byte() = Nothing
                        Dim cryptoController As New DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController

                        ' The admin password comes from m_DeviceManagementInfo, and the decrypted
                        ' content arrives through the third argument. A False result skips every
                        ' attribute update yet still reports True.
                        If cryptoController.DecryptoAndCheckMfpConfigFile(configBytes, m_DeviceManagementInfo.AdminInfo.Password, configData) = False Then
                            Return True
                        End If

                        ' XML形式で情報設定
                        CMessageUtility.SetConfigString(configData, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                        ' The plugin is chosen from the decrypted bytes. With no matching plugin,
                        ' the values already set by SetConfigString stay in place and the step
                        ' returns True.
                        Dim targetPlugin As DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDevicePlugin = DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, configData)
                        If Not targetPlugin Is Nothing Then
                            ' The plugin turns the config into key/value pairs, which are then
                            ' applied on top of the same CardAuthAttributeSetting object that
                            ' SetConfigString has just filled.
                            Dim dicConfigToCardAuthAttribute As Dictionary(Of String, String) = targetPlugin.AnalyzeConfigData(configData)
                            CMessageUtility.SetConfigToCardAuthAttributeSetting(dicConfigToCardAuthAttribute, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                        Else
                            Return True
                        End If

                    Catch ex As Exception

                    End Try
                Else
                    ' A Fault reply is logged and recorded in m_Fault, yet the step returns True
                    ' so the surrounding sequence carries on.
                    log("GetConfigFile", False)
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    Return True
                End If

                Return True

            Catch ex As Exception

            Finally
                ' Runs on every exit, including the early Returns inside the Try. When the
                ' CardAuth check returns, the path is still empty, so no file is touched.
                If Not String.IsNullOrEmpty(configTempFilePath) AndAlso File.Exists(configTempFilePath) Then
                    File.Delete(configTempFilePath)
                End If
            End Try
        End Function
#End Region

#Region "WriteNetworkTcpipGeneralSequence"
        ''' <summary>
        ''' Writes the general TCP/IP settings and the IPsec policy in an order chosen by the IPsec
        ''' flag already read into m_targetDevice.DeviceData. With IPsec on, the general settings go
        ''' first; otherwise the policy goes first. The first failed write returns False and leaves
        ''' the other one unsent, and True comes back only when both succeed.
        ''' </summary>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean

            Dim retValue As Boolean
            '先に読んだ実機のIPsec使用設定値を見て処理を振り分ける
            If (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable = True) Then
                ' 1：現在実機でIPsecを使用　⇒　IPsecの設定を変更する場合、まず先に使用設定を行う

                '共通設定インターフェースを書き込む
                retValue = WriteNetworkTcpipGeneral()
                ' If the general write fails, the IPsec policy is never sent.
                If retValue = False Then
                    Return retValue
                End If
                '共通設定の書き込みが終わってからにしないとIPsecの使用は設定できない
                'IPsecのポリシー設定を書き込む
                retValue = WriteNetworkTcpipGeneral_IPSecPolicy()
                If retValue = False Then
                    Return retValue
                End If
            Else
                ' 2：現在実機でIPｓｅｃを未使用　⇒　IPsec設定を先に行って、使用を有効にする

                'IPsecのポリシー設定を書き込む
                retValue = WriteNetworkTcpipGeneral_IPSecPolicy()
                ' If the policy write fails, the general settings, which carry the IPsec use flag,
                ' are never sent.
                If retValue = False Then
                    Return retValue
                End If
                '共通設定インターフェースを書き込む
                retValue = WriteNetworkTcpipGeneral()
                If retValue = False Then
                    Return retValue
                End If
            End If
            Return True
        End Function
#End Region

#Region "WriteAndroidPanelPermanentSetting"
        ''' <summary>
        ''' Sends the AndroidPanel section, together with PswcEnable, as a Network permanent-setting
        ''' write. A Nothing AndroidPanel means there is nothing to send and counts as success. The
        ''' request carries both m_AuthKey and m_LockKey, so both must be set before the call.
        ''' </summary>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean

            Dim uidManagement As Integer = 0
            Dim pidManagement As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If
            Try
                '通信電文(request)の変換。
                '恒久設定値書込みRequestメッセージを生成します。
                Dim requestItem As String = CMessageUtility.GetPermanentSettingAndroidPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, m_MessageNamespace)
                ' The fragment from GetPermanentSettingAndroidPanelMessage is placed as {2} after
                ' the LockKey element, inside the Network request.
                Dim req As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Network</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestItem)
                '通信処理。
                '    Requestメッセージを送信し、Responseメッセージを受信します。
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", req)

                Dim res As String
                res = m_Req.Request("AppReqSetDevicePermanentSetting", uidManagement, pidManagement, req)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", res)

                m_Response = res

                '通信電文(Response)の検証。
                '    受信したResponseメッセージを検証します。Ack以外の場合は以降処理をスキップします。
                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then

                    ' Only the log entry marks success; no device data is updated from an Ack
                    ' here.
                    log("WriteAndroidPanelPermanentSetting", True)
                Else
                    '異常時(Fault時)の処理
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' An exception is logged as a failure but leaves m_Fault unchanged.
                log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "GetDevicePartsStatusTonor"
        ''' <summary>
        ''' Requests the toner parts status and only checks that the reply is an Ack. Nothing is
        ''' parsed here, so the reply is available afterwards only through m_Response.
        ''' </summary>
        Protected Function GetDevicePartsStatusTonor() As Boolean
            Dim uidManagement As Integer = 0
            Dim pidManagement As Integer = 0

            ' RequestItem is fixed to Toner, so this request never asks about other parts.
            Dim req As String = String.Format("<AppReqGetDevicePartsStatus><RequestItem>Toner</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDevicePartsStatus>", m_AuthKey)
            Try
                '通信処理。
                '    Requestメッセージを送信し、Responseメッセージを受信す。
                myLogger.XmlLog("GetDevicePartsStatusTonor_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", uidManagement, pidManagement, req)
                myLogger.XmlLog("GetDevicePartsStatusTonor_Out", res)
                m_Response = res
                '通信電文(Response)の検証。
                '    受信したResponseメッセージを検証し、Ack以外の場合は以降処理をスキップす
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                Else
                    ' A Fault reply fills m_Fault and returns False; an Ack simply falls through
                    ' to Return True.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception

                Return False
            End Try

            Return True
        End Function
#End Region

#Region "GetExternalCertificateInfo"
        ''' <summary>
        ''' Rebuilds ExternalCertificateInfoList from the device certificates the device reports. If
        ''' m_SupportApiList lacks this API, the step returns True and leaves the list untouched,
        ''' which may mean it stays Nothing.
        ''' </summary>
        Public Function GetExternalCertificateInfo() As Boolean
            '一覧を取得する
            ' バージョンチェック
            If m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") = False Then
                Return True
            End If

            Dim uidManagement As Integer = 0
            Dim pidManagement As Integer = 0

            Try

                '最初に毎回情報をクリアしてから実行する
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing Then
                    ' The list is created or emptied before the request, so after a Fault or an
                    ' exception it stays empty instead of holding entries from an earlier run.
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New CExternalCertificateInfoList
                Else
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
                End If

                ' Asks once for certificates of type Device as an offset list from position 1 with
                ' length 300; Major and Minor come from m_OapVersion.
                Dim req As String = String.Format("<AppReqGetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertType>{3}</CertType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>300</Length></OffsetRange></ObtainCondition></AppReqGetExternalCertificateInfo>", Me.m_AuthKey, Me.m_OapVersion.Major, Me.m_OapVersion.Minor, "Device")
                myLogger.XmlLog("GetExternalCertificateInfo_Device_In", req)
                Dim res As String = Me.m_Req.Request("AppReqGetExternalCertificateInfo", uidManagement, pidManagement, req)
                myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", res)
                Me.m_Response = res

                '通信電文(Response)の検証。
                '    受信したResponseメッセージを検証し、Ack以外の場合は以降処理をスキップする
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' Fills the list from the reply using DateTimeSetting from DeviceDataB02. A
                    ' False result fails the step without setting m_Fault.
                    If CMessageUtility.SetExternalCertificateInfo(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, "Device", m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False
            End Try
        End Function
#End Region

#Region "GetExternalCertificateDetails"
        ''' <summary>
        ''' Fetches details for each entry that GetExternalCertificateInfo put in the list, so it
        ''' must run after that step. It returns True when the API is unsupported or the list is
        ''' empty. A Nothing list makes the Count access throw, and the Catch turns that into False.
        ''' </summary>
        Public Function GetExternalCertificateDetails() As Boolean
            ' バージョンチェック
            If m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") = False Then
                Return True
            End If

            Dim uidManagement As Integer = 0
            Dim pidManagement As Integer = 0

            Try
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                    Return True
                End If

                '     上記に対する証明書詳細を取得する
                Dim loopCount As Integer
                ' Sends one request per entry, by index, with that entry's CertId; a list of 3
                ' sends requests for indexes 0, 1 and 2. The first Fault or parse failure returns
                ' False, leaving earlier entries filled and later ones without details.
                For loopCount = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                    With m_targetDevice.AdminDeviceInfo
                        Dim req As String = String.Format("<AppReqGetExternalCertificateDetails><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertId>{3}</CertId></AppReqGetExternalCertificateDetails>", Me.m_AuthKey, Me.m_OapVersion.Major, Me.m_OapVersion.Minor, .ExternalCertificateInfoList(loopCount).CertId)
                        myLogger.XmlLog("GetExternalCertificateDetails_In", req)

                        Dim res As String = Me.m_Req.Request("AppReqGetExternalCertificateDetails", uidManagement, pidManagement, req)
                        m_Response = res
                        myLogger.XmlLog("GetExternalCertificateDetails_Out", res)

                        If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                            ' Details are written into the same list entry whose CertId went into
                            ' the request.
                            If CMessageUtility.SetExternalCertificateDetails(res, m_MessageNamespace, .ExternalCertificateInfoList(loopCount)) = False Then
                                Return False
                            End If
                        Else
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                            Return False
                        End If 'If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then

                    End With 'm_targetDevice.AdminDeviceInfo
                Next 'For loopCount = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1

                Return True

            Catch ex As Exception

                Return False
            End Try
        End Function
#End Region

#Region "IsPKIModeDev"
        ''' <summary>
        ''' True only when the Security setting in DeviceDataB02 has IsPkiMode set.
        ''' </summary>
        Protected Function IsPKIModeDev() As Boolean
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode = True Then
                Return True
            End If

            Return False
        End Function
#End Region

#Region "UpdateCardTypeForMnvZeus5th"
        ''' <summary>
        ''' Replaces the card type ExtraCardType_143 with Multiple, first in the device's card-auth
        ''' setting and then in every user's auth data in DeviceDataB02. The two passes sit in
        ''' separate Try blocks, so an exception in the first does not stop the second. An exception
        ''' inside the user loop leaves the users already visited rewritten. Always returns True.
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean
            ' 書換え対象のカード種別であればMultipleへ書換える
            Try
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception
                ' 例外発生時は書換えを行わない
            End Try

            Try
                For Each userInfo As CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection
                    ' 書換え条件を満たしていない場合書換えしない
                    If userInfo.UserAuthData Is Nothing Then
                        ' Users without UserAuthData carry no card type, so they are passed over
                        ' rather than throwing.
                        Continue For
                    End If

                    ' 書換え対象のカード種別であればMultipleへ書換える
                    If userInfo.UserAuthData.CardType = "ExtraCardType_143" Then
                        userInfo.UserAuthData.CardType = "Multiple"
                    End If
                Next
            Catch ex As Exception
                ' 例外発生時は書換えを行わない
            End Try

            Return True
        End Function

#End Region

#Region "CSdkSequence 列挙型"

#Region "NetworkKind"
        ''' <summary>
        ''' Values follow declaration order from Snmp as 0 to SingleSignOn as 23. Inserting a member
        ''' shifts every later value wherever the number itself is stored or compared.
        ''' </summary>
        Protected Enum ENetworkKind
            Snmp
            TcpipGeneral
            Lpr
            RawPort
            Ipp
            Ftpd
            FtpClient
            Http
            MailSend
            MailReceive
            Slp
            Ldap
            Ssl
            OpenApi
            Filtering
            Ntp
            WindowsNetwork
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime
            WebDav
            WebService
            SingleSignOn
        End Enum
#End Region

#Region "AuditLogStatus"
        ''' <summary>
        ''' By declaration order Full is 0, NearFull 1, Normal 2 and Unknown 3.
        ''' </summary>
        Protected Enum EAuditLogStatus
            Full
            NearFull
            Normal
            Unknown
        End Enum
#End Region

#Region "SDKLIBERROR"
        ''' <summary>
        ''' NO_ERROR is 0, so a field of this type that was never set reads as no error. Later
        ''' members number upward in declaration order (CONNECT 1, LOGIN 2, and so on), and adding
        ''' one before UNKNOWN shifts it and everything after.
        ''' </summary>
        Public Enum ESDKLIBERROR
            NO_ERROR
            CONNECT
            LOGIN
            BOX_CHANGE_OWNER
            GET_SUPPORTFUNCTION
            GETABBR
            GETGROUP
            GETPROGRAM
            GETSCANSETTING
            GETFILESAMP
            GETHEADERFOTTER
            GETCONFIG
            GETAUTH
            GETAUTH_CAPA
            GETAUTH_USER
            GETAUTH_USERAUTHDATA
            GETAUTH_DEVICESETTING
            GETAUTH_USER_COUNTER
            GETAUTH_TRACK
            GETAUTH_TRACK_COUNTER
            GET_BOX_CONFIG
            GET_DATETIME
            GET_OPTION
            GET_COUNTER_TOTAL
            GET_COUNTER_SIZE
            GET_OPENAPI_VERSION
            GET_OPERATION_LEVEL
            GET_SECURITY
            GET_POWER
            GET_WEEKLYTIMER
            GET_WORKINGDAY
            GET_REFERLICENCESETTING
            GET_NETWORKSETTING
            GET_BOX
            GET_ANDROIDPANEL
            GET_COMMONPAPERHANDLING
            REGIST_ABBR
            REGIST_GROUPABBR
            REGIST_PROGRAMKEY
            REGIST_SCANSETTING
            SET_AUTHSETTING
            SET_AUTHDEVICESETTING
            SET_USERAUTH
            SET_USERAUTH_COUNTER
            SET_USERAUTH_COUNTER_CLEAR
            SET_USERAUTH_DATA
            DELETE_USERAUTH_DATA
            SET_TRACK
            SET_TRACK_COUNTER
            SET_TRACK_COUNTER_CLEAR
            SET_DATETIME
            SET_PERMANENTFAX
            SET_REFERLICENCESETTING
            DEVICE_CINFIG_CONFLICT
            DELETE_ABBR
            DELETE_GROUP_ABBR
            DELETE_PROGRAMKEY
            DELETE_USER
            DELETE_TRACK
            CONFLICT_AUTHDATA
            CONFLICT_AUTHSERVER
            CONFLICT_AUTHMODE_CHANGE
            CONFLICT_SECURITY_MODE
            CONFLICT_MARKETAREA
            CHANGE_BOX_OWNER
            CREATE_BOX_PUBLIC
            CREATE_BOX_PRIVATE
            SAVE_BACKUP_ERROR
            USER_CANCEL
            DEVICE_LOCK
            NOT_SUPPORT_DEVICE
            GET_UBIQUITOUSPRINTSETTING
            UNKNOWN
        End Enum
#End Region

#Region "UserBoxDeleteOption"
        ''' <summary>
        ''' E_Public is 0, so it is the value a field of this type holds before being set.
        ''' </summary>
        Public Enum EUserBoxDeleteOption
            E_Public
            E_Delete
        End Enum
#End Region

#End Region 'CSdkSequence 列挙型

    End Class

End Namespace

#Region "Common Func/Sub"

Namespace SdkLibV611.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "NowExcutingStatusEventHandler"
        ''' <summary>
        ''' Handlers of this type receive a single status string.
        ''' </summary>
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

#End Region

#Region "OnProgressEventEventHandler"
        ''' <summary>
        ''' Handlers receive the host address as text and the progress as a Double; the scale of
        ''' that number is not fixed by this declaration.
        ''' </summary>
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

#End Region

    End Class
End Namespace

#End Region

Namespace Data
#Region "CDetail"
    ''' <summary>
    ''' Result is created along with the object, so detail.Result is not Nothing unless something
    ''' reassigns it.
    ''' </summary>
    Public Class CDetail
        Public Result As New CResult
    End Class

#End Region

#Region "CFault"
    ''' <summary>
    ''' XmlRoot maps this type to a Fault element. XmlSerializer binds each public field to a child
    ''' element of the same name, so faultcode, faultstring, detail and ErrorList must match the
    ''' element names case for case.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("Fault")> _
    Public Class CFault
        Public faultcode As String
        Public faultstring As String
        ''' <summary>
        ''' detail and ErrorList start as empty objects, so a fault read without those elements
        ''' still gives non-Nothing values.
        ''' </summary>
        Public detail As New CDetail
        Public ErrorList As New CSetErrorList
    End Class

#End Region

#Region "CResult"
    ''' <summary>
    ''' Four text fields that stay Nothing until something, such as deserialization of a Result
    ''' element, fills them.
    ''' </summary>
    Public Class CResult
        Public ResultInfo As String
        Public FaultRequest As String
        Public ErrorDetails As String
        Public ErrorDescription As String
    End Class
#End Region

#Region "CSetErrorInfo"
    ''' <summary>
    ''' Pairs an item ID with an error code. Both start as empty strings rather than Nothing, so
    ''' Equals works on a fresh instance.
    ''' </summary>
    Public Class CSetErrorInfo
        ''' <summary>
        ''' 項目名称
        ''' </summary>
        ''' <remarks></remarks>
        Private myID As String = String.Empty
        ''' <summary>
        ''' Being a Const, its text is compiled into any code that uses it, so changing it needs
        ''' that code rebuilt.
        ''' </summary>
        Public Const ErrorCode_Success As String = "Success"

        ''' <summary>
        ''' 項目名称
        ''' </summary>
        ''' <value>ID</value>
        ''' <returns>項目名称</returns>
        ''' <remarks>項目名称のGET/SETメソッド</remarks>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <remarks></remarks>
        Private mySetErrorCode As String = String.Empty

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <value>ErrorCode</value>
        ''' <returns>エラーコード</returns>
        ''' <remarks>エラーコードのGET/SETメソッド</remarks>
        Public Property SetErrorCode() As String
            Get
                Return mySetErrorCode
            End Get
            Set(ByVal Value As String)
                mySetErrorCode = Value
            End Set
        End Property


        ''' <summary>
        ''' オブジェクトコピー関数
        ''' </summary>
        ''' <returns>オブジェクトコピー結果のエラー情報オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSetErrorInfo
            ' Strings cannot be changed in place, so sharing them between the copy and the source
            ' still gives an independent copy.
            Dim rtnObj As New CSetErrorInfo
            With rtnObj
                .ID = ID
                .SetErrorCode = SetErrorCode
            End With
            Return rtnObj
        End Function

        ''' <summary>
        ''' 自身とオブジェクトを比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSetErrorInfo) As Boolean
            ' Compares ID, then SetErrorCode, case-sensitively and stopping at the first mismatch.
            ' objInfo must not be Nothing, and a Nothing ID on this instance also throws.
            ' Object.Equals is not overridden, so collection lookups still match by reference.
            With objInfo
                If ID.Equals(.ID) = False Then Return False
                If SetErrorCode.Equals(.SetErrorCode) = False Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "CSetErrorList"
    ''' <summary>
    ''' Typed list of CSetErrorInfo built on CollectionBase. Every member goes through the protected
    ''' List, whose validation rejects Nothing with ArgumentNullException.
    ''' </summary>
    Public Class CSetErrorList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' indexer
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSetErrorInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CSetErrorInfo)
            End Get
            Set(ByVal Value As CSetErrorInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' add
        ''' </summary>
        Public Function Add(ByVal value As CSetErrorInfo) As Integer
            ' Returns the position of the new item; the first Add on an empty list returns 0.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' indexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CSetErrorInfo) As Integer
            ' Matches by instance, not by ID and code, so an equal-valued copy gives -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSetErrorInfo)
            ' index may equal Count to append; anything larger or negative throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CSetErrorInfo)
            ' Removes the first entry that is the same instance. A value not in the list,
            ' including an equal-valued copy, makes CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' contains
        ''' </summary>
        Public Function Contains(ByVal value As CSetErrorInfo) As Boolean
            ' True only when this exact instance is in the list, for the same reference-matching
            ' reason as IndexOf.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトコピー関数
        ''' </summary>
        ''' <returns>オブジェクトコピー結果</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSetErrorList
            ' Each element is cloned with CSetErrorInfo.Copy, so changing items of the copy leaves
            ' this list unchanged. A Nothing element would throw here.
            Dim rtnObj As New CSetErrorList
            For index As Integer = 0 To Me.Count - 1
                rtnObj.Add(Me(index).Copy)
            Next
            Return rtnObj
        End Function

        ''' <summary>
        ''' 自身とオブジェクトを比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSetErrorList) As Boolean
            ' Nothing and lists of different length are unequal. Otherwise elements are compared
            ' pairwise in order, so [A, B] against [B, A] is False even with the same items.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                ' The argument's element is the receiver, so a Nothing ID in the other list throws
                ' rather than returning False.
                If objInfo(index).Equals(Me(index)) = False Then Return False
            Next
            Return True
        End Function
    End Class
#End Region


End Namespace
