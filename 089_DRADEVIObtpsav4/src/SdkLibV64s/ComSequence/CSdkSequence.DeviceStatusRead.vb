' Reads status and configuration from the device: panel top menu, OpenAPI application entries,
' storage, copy programs, device status, system, Ubiquitous print, date-time and operation-level
' settings, and parts status. Each Get method builds an XML request with m_AuthKey and logs it
' through MaskAuthKeyForLog. It sends the request with m_Req.Request and stores the reply in
' m_Response. An acknowledged reply is parsed into m_targetDevice; a rejected one fills m_Fault,
' calls GetOpenApiError and sets a LastError code. GetDevicePartsStatus chains the per-part
' readers in a fixed order and stops at the first failure.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports System.Collections.Specialized

Namespace SdkLibV64s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数"

#End Region

        ''' <summary>
        ''' ログ出力用に認証トークンを伏せ字にする
        ''' </summary>
        ''' <param name="text">対象文字列</param>
        ''' <returns>伏せ字後の文字列</returns>
        ''' <remarks></remarks>
        Private Function MaskAuthKeyForLog(ByVal text As String) As String
            ' With a null text or an empty key the text is returned unchanged. String.Replace
            ' throws on an empty search string, so this guard keeps logging from failing before
            ' authentication.
            If text Is Nothing OrElse String.IsNullOrEmpty(Me.m_AuthKey) Then
                Return text
            End If
            ' Every occurrence of the key is replaced, wherever it appears. For example, with
            ' m_AuthKey "abc", "<AuthKey>abc</AuthKey>" becomes "<AuthKey>********</AuthKey>".
            ' Only the outgoing request passes through here; the replies are logged as received.
            Return text.Replace(Me.m_AuthKey, "********")
        End Function

#Region "パネルトップメニュー設定一覧"

        ''' <summary>
        ''' パネルトップメニュー一覧の取得処理を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetPanelTopMenu() As Boolean
            ' Reads the PanelTopMenu item of the permanent settings into Panel.PanelTopMenuList
            ' under DeviceDataB02.
            Dim reqStr As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>PanelTopMenu</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                ' The In and Out log entries share the label GetPanelTopMenu, unlike the other
                ' methods, which add _In and _Out suffixes.
                myLogger.XmlLog("GetPanelTopMenu", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetPanelTopMenu", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If Utility.CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    ' A parse failure returns False with no log() entry and no LastError, as in
                    ' every Get method in this file.
                    If CMessageUtility.SetPanelTopMenu(resStr, _
                                                          m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) = False Then
                        Return False
                    End If
                    log("GetPanelTopMenu", True)
                Else
                    ' A rejected reply sets LastError to GET_OPTION, the same code used by most
                    ' readers here, so the code alone does not identify which request failed.
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPanelTopMenu", False)
                    With Me
                        .LastError = ESDKLIBERROR.GET_OPTION
                    End With
                    Return False
                End If

            Catch ex As Exception
                ' An exception logs a failure but leaves LastError and m_Fault unchanged, so both
                ' may still hold values from an earlier call.
                log("GetPanelTopMenu", False)
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "OpenAPIアプリケーションエントリー設定"

        ''' <summary>
        ''' OpenAPIアプリケーションエントリー設定の取得処理を行う
        ''' </summary>
        ''' <returns>処理成否(true:成功 false:失敗)</returns>
        ''' <remarks></remarks>
        Public Function GetOpenapiApplicationEntryList() As Boolean
            ' Uses AppReqGetFunctionEntryInfo with SelectFunction OpenapiApplication, not a
            ' permanent-setting request. The entries are stored under
            ' Panel.OpenapiApplicationEntryList, beside the panel top menu.
            Dim reqStr As String = String.Format("<AppReqGetFunctionEntryInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><SelectFunction>OpenapiApplication</SelectFunction></AppReqGetFunctionEntryInfo>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetOpenapiApplicationEntryList_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetFunctionEntryInfo", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    ' The parsed entries go into the OpenapiApplicationEntryList object that
                    ' m_targetDevice already holds; this method does not create it.
                    If CMessageUtility.SetOpenapiApplicationEntryList(resStr, _
                                                          m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) = False Then
                        Return False
                    End If
                    log("GetOpenapiApplicationEntryList", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiApplicationEntryList", False)
                    With Me
                        .LastError = ESDKLIBERROR.GET_OPTION
                    End With
                    Return False
                End If

            Catch ex As Exception
                log("GetOpenapiApplicationEntryList", False)
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "ストレージ情報取得"

        ''' <summary>
        ''' ストレージ情報の取得を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetStorageInf() As Boolean
            ' Requests the Storage detail with the BackUp flag and a BackUpPassword element
            ' written directly into the request string. The request goes through the same masking
            ' as the others, which hides only m_AuthKey.
            Dim reqStr As String = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Storage</RequestItem><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetStorageInf_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetStorageInf_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    ' Storage data is stored in AdminDeviceInfo.StorageInf rather than under
                    ' DeviceDataB02, unlike the permanent-setting readers.
                    If CMessageUtility.SetStorageInf(resStr, _
                                                     m_MessageNamespace, _
                                                     m_targetDevice.AdminDeviceInfo.StorageInf) = False Then
                        Return False
                    End If

                    ' log() entries here use the label GetStorageSetting, while the XmlLog entries
                    ' use GetStorageInf.
                    log("GetStorageSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetStorageSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As System.Exception
                log("GetStorageSetting", False)
                Return False
            End Try

            Return True
        End Function

#End Region


#Region "コピープログラム一覧"

        ''' <summary>
        ''' コピープログラム一覧の取得処理を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetCopyConfiguration() As Boolean

            ' Requests the copy program configuration; the request has no RequestItem element,
            ' only the operator info.
            Dim reqStr As String = String.Format("<AppReqGetCopyProgramConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetCopyProgramConfiguration>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0
            Try
                myLogger.XmlLog("GetCopyConfiguration_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetCopyProgramConfiguration", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetCopyConfiguration_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    ' The result is stored in DeviceDataB02.Address.CopyConfiguration.
                    If CMessageUtility.SetCopyConfiguration(resStr, _
                                                     m_MessageNamespace, _
                                                     m_targetDevice.DeviceDataB02.Address.CopyConfiguration) = False Then
                        Return False
                    End If

                    log("GetCopyConfiguration", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetCopyConfiguration", False)
                    ' A rejected reply sets LastError to GETCONFIG, the same code
                    ' GetAdminPermanentSetting uses, rather than GET_OPTION.
                    Me.LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

            Catch ex As System.Exception
                log("GetCopyConfiguration", False)
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "通知条件"


#End Region

#Region "デバイスのステータス情報取得"

        ''' <summary>
        ''' デバイスのステータス情報の取得を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceStatus() As Boolean
            ' Uses the AppReqGetDeviceStatus2 request and fills AdminDeviceInfo.StatusInfo.
            Dim reqStr As String = String.Format("<AppReqGetDeviceStatus2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceStatus2>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceStatus_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDeviceStatus2", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetDeviceStatus_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    ' The status is parsed into the existing StatusInfo object, so whatever
                    ' SetDeviceStatus does not overwrite keeps its earlier value.
                    If CMessageUtility.SetDeviceStatus(resStr, _
                                                 m_MessageNamespace, _
                                                 Me.m_targetDevice.AdminDeviceInfo.StatusInfo) = False Then
                        Return False
                    End If

                    log("GetDeviceStatus", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDeviceStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As System.Exception
                log("GetDeviceStatus", False)
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "システム設定情報の取得"

        ''' <summary>
        ''' システム設定情報の取得を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetSystemSetting() As Boolean
            ' Reads the System item of the permanent settings into SystemPermanentSetting under
            ' DeviceDataB02.
            Dim reqStr As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>System</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetSystemSetting_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetSystemSetting_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    If CMessageUtility.SetSystemSetting(resStr, _
                                                        m_MessageNamespace, _
                                                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) = False Then
                        Return False
                    End If

                    log("GetSystemSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetSystemSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As System.Exception
                log("GetSystemSetting", False)
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "Ubiquitous印刷設定情報の取得"

        ''' <summary>
        ''' Ubiquitous印刷設定情報の取得を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetUbiquitousPrintSetting() As Boolean
            ' Reads the UbiquitousPrint item of the permanent settings into
            ' UbiquitousPrintSetting.
            Dim reqStr As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>UbiquitousPrint</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetUbiquitousPrintSetting_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetUbiquitousPrintSetting_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    ' This method writes no log() entry on any path, only the XmlLog request and
                    ' reply pair. A rejected reply still sets LastError to GET_OPTION.
                    If CMessageUtility.SetUbiquitousPrintSetting(resStr, _
                                                        m_MessageNamespace, _
                                                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.UbiquitousPrintSetting) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As System.Exception
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "有効サービス取得"


#End Region

#Region "日時設定の取得処理"

        ''' <summary>
        ''' 日時設定の取得を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetDateTimeSetting() As Boolean
            ' Reads the DateTime item of the permanent settings into DateTimeSetting.
            Dim reqStr As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>DateTime</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetDateTimeSetting_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetDateTimeSetting_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    If CMessageUtility.SetDateTimeSetting(resStr, _
                                                          Me.m_MessageNamespace, _
                                                          Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                        Return False
                    End If

                    log("GetDateTimeSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDateTimeSetting", False)
                    ' A rejected reply uses the dedicated GET_DATETIME code, so callers can tell
                    ' this failure apart from the GET_OPTION readers.
                    Me.LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If

            Catch ex As System.Exception
                log("GetDateTimeSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "運用レベル設定の取得処理"

        ''' <summary>
        ''' 運用レベル設定の取得を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetOperationLevelSetting() As Boolean
            ' Reads the OperationLevel item of the permanent settings into
            ' PermanentSetting.OperationLevel.
            Dim reqStr As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OperationLevel</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetOperationLevelSetting_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetOperationLevelSetting_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then
                    '[PermanentSetting]運用レベルを設定
                    If CMessageUtility.SetOperationLevelSetting(resStr, _
                                                       m_MessageNamespace, _
                                                       Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) = False Then
                        Return False
                    End If

                    log("GetOperationLevelSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetOperationLevelSetting", False)
                    ' A rejected reply uses the dedicated code GET_OPERATION_LEVEL.
                    Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If

            Catch ex As System.Exception
                log("GetOperationLevelSetting", False)
                Return False
            End Try

            Return True
        End Function

#End Region


#Region "デバイスパーツ情報の取得"

        ''' <summary>
        ''' デバイスパーツ情報の取得を行う
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePartsStatus() As Boolean

            ' Runs the per-part readers in the order feed tray, output tray, toner, ADF, platen,
            ' key device, HDD, RDS, and stops at the first False. Lists filled by earlier readers
            ' stay in m_targetDevice when a later one fails, and m_Response then holds the failing
            ' reply.
            If (Me.GetDevicePartsStatus_FeedTray() = False) Then
                Return False
            End If

            If (Me.GetDevicePartsStatus_OutputTray() = False) Then
                Return False
            End If

            If (Me.GetDevicePartsStatus_Toner() = False) Then
                Return False
            End If

            If (Me.GetDevicePartsStatus_Adf() = False) Then
                Return False
            End If

            If (Me.GetDevicePartsStatus_Platen() = False) Then
                Return False
            End If

            If (Me.GetDevicePartsStatus_KeyDevice() = False) Then
                Return False
            End If

            If (Me.GetDevicePartsStatus_Hdd() = False) Then
                Return False
            End If

            If (Me.GetDevicePartsStatus_Rds() = False) Then
                Return False
            End If

            ' Success is logged once, only after all eight readers return True. The readers
            ' themselves log only their failures, under this same label.
            log("GetDevicePartsStatus", True)

            Return True
        End Function

        ''' <summary>
        ''' デバイスパーツ情報の取得を行う(給紙トレイ)
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean

            ' Reads the FeedTray part status into DevicePartStatus.FeedTrayStatusList under
            ' AdminDeviceInfo. It can be called on its own or through GetDevicePartsStatus.
            Dim reqStr As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>FeedTray</RequestItem></AppReqGetDevicePartsStatus>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePartsStatus", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then

                    ' An acknowledged reply that parses correctly writes no log() entry here; only
                    ' the aggregate method logs success.
                    If CMessageUtility.SetDevicePartsStatus_FeedTray(resStr, _
                                                                     Me.m_MessageNamespace, _
                                                                     m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) = False Then
                        Return False
                    End If

                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' Failures are logged under GetDevicePartsStatus rather than this method's
                    ' name, so the log does not show which part failed.
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As System.Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' デバイスパーツ情報の取得を行う(排紙トレイ)
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePartsStatus_OutputTray() As Boolean

            ' Reads the OutputTray part status into OutputTrayStatusList; the request and failure
            ' handling follow the feed tray reader.
            Dim reqStr As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OutputTray</RequestItem></AppReqGetDevicePartsStatus>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePartsStatus", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then

                    If CMessageUtility.SetDevicePartsStatus_OutputTray(resStr, _
                                                                       Me.m_MessageNamespace, _
                                                                       m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) = False Then
                        Return False
                    End If

                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As System.Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' デバイスパーツ情報の取得を行う(トナー)
        ''' </summary>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePartsStatus_Toner() As Boolean

            ' Reads the Toner part status into TonerStatusList. A rejected reply sets LastError to
            ' GET_OPTION, and an exception only logs a failure.
            Dim reqStr As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Toner</RequestItem></AppReqGetDevicePartsStatus>", Me.m_AuthKey)
            Dim NCRetryTime As Integer = 0
            Dim NCRetryInterval As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", MaskAuthKeyForLog(reqStr))
                Dim resStr As String = Me.m_Req.Request("AppReqGetDevicePartsStatus", NCRetryTime, NCRetryInterval, reqStr)
                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", resStr)
                Me.m_Response = resStr

                'レスポンスから情報を設定する
                If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) = True Then

                    ' The toner list is filled in place on the object held by DevicePartStatus, so
                    ' callers holding that list see the new values.
                    If CMessageUtility.SetDevicePartsStatus_Toner(resStr, _
                                                                  Me.m_MessageNamespace, _
                                                                  m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) = False Then
                        Return False
                    End If

                Else
                    Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As System.Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

            Return True
        End Function

#End Region

    End Class
End Namespace
