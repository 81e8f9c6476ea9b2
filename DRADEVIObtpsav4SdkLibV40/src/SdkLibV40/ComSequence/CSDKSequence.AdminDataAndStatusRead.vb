Imports System.io
Imports System.Collections.Specialized

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Common


Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.DataConvertV4

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region " Method Getデータ取得処理 "

        ''' <summary>
        ''' ワーキングデイ設定格納領域を初期化する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetWorkingDaySetting() As Boolean

            Dim strAppName As String = ""
            Dim intTimeOut As Integer = 0
            Dim intRetryCount As Integer = 0
            Dim i As Integer
            Dim j As Integer
            ' Names as they stand: endYear is the current year and is the loop's first value;
            ' startYear is the last, two years later.
            Dim endYear As Integer = Me.getWorkingDayStartYear()
            ' Three calendar years of 12 months each, so 36 requests per call. With current year
            ' Y, the loop covers Y, Y+1 and Y+2.
            Dim startYear As Integer = endYear + 3 - 1

            Try
                Dim response As String

                '対象装置のワーキングデイ設定領域をクリアする
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                ' A fresh collection is put in place before any request, so months from an earlier
                ' call never mix with this one. If a month fails partway, the months read before
                ' it stay in the new collection.
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList =
                    New CWorkingDaySettingCollection

                ' Requests go strictly in order, year by year and month by month. The first
                ' non-ack or parse failure ends the whole method, and later months are not
                ' requested.
                For i = endYear To startYear
                    For j = 1 To 12
                        strAppName = ""

                        ' Year and month are sent as plain numbers with no zero padding, so March
                        ' is sent as 3.
                        strAppName = String.Format("<AppReqGetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Year>{1}</Year><Month>{2}</Month></AppReqGetWorkingDaySetting>", Me.m_AuthKey, i.ToString, j.ToString)

                        ' log output
                        Me.myLogger.XmlLog("GetWorkingDaySetting_In", strAppName)

                        ' リクエスト実行
                        response = Me.m_Req.Request("AppReqGetWorkingDaySetting", intTimeOut, intRetryCount, strAppName)

                        ' log output
                        Me.myLogger.XmlLog("GetWorkingDaySetting_Out", response)

                        ' m_Response always holds the raw reply of the last request sent,
                        ' including a fault reply, so callers can inspect it after a False return.
                        Me.m_Response = response
                        If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                            ' When the reply cannot be stored into WorkingDaySetting, False is
                            ' returned without logging and without changing LastError.
                            If (CMessageUtility.SetWorkingDaySetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False) Then
                                Return False
                            End If
                        Else
                            ' m_Fault is filled from the fault reply before GetOpenApiError is
                            ' called and before LastError is set.
                            Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                            Me.log("GetWorkingDaySetting", False)
                            Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                            Return False
                        End If
                    Next
                Next

                Me.log("GetWorkingDaySetting", True)

                Return True

            Catch ex As Exception
                ' Any exception in the loop, including one from the logger or the request, is
                ' reported as GET_WORKINGDAY.
                Me.log("GetWorkingDaySetting", False)
                Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End Try

        End Function
        ''' <summary>
        ''' 西暦取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function getWorkingDayStartYear() As Integer

            ' The local date is used, so the three-year window moves forward on the first of
            ' January.
            Return Today().Year

        End Function

        ''' <summary>
        ''' 管理者データの取得(共通)
        ''' </summary>
        ''' <param name="appNameList"></param>
        ''' <returns>true:成功/false:失敗</returns>
        ''' <remarks>
        ''' 管理者設定取得に必要な処理を行う
        ''' </remarks>
        Protected Function GetAdminDataCommon(ByRef appNameList As StringCollection) As Boolean
            '定形データのメッセージ情報取得
            appNameList.Add("GetSupportMessage")
            '定形データのメッセージ情報取得
            appNameList.Add("GetDeviceInfoDetail_FwVersion")
            '定形データのメッセージ情報取得
            appNameList.Add("GetDeviceInfo_SupportFunction")
            '定形データのメッセージ情報取得
            appNameList.Add("GetDeviceInfo_ExtensionFunction")
            ' Fax 永続設定情報データ
            appNameList.Add("GetDevicePermanentSetting_Fax")
            'ネットワークファックスリソース情報 取得
            appNameList.Add("GetDevicePermanentSetting_NetworkFax")
            'IFAX情報取得
            appNameList.Add("GetDevicePermanentSetting_IFax")
            'オプション情報取得
            appNameList.Add("GetDeviceInfo_Option")
            '仕向地情報取得
            appNameList.Add("GetDeviceInfoDetail_MarketArea")
            '機器ステータス取得
            appNameList.Add("GetDeviceStatus")
            'カウンター情報取得
            appNameList.Add("GetCounter")
            '管理者永続設定取得
            appNameList.Add("GetAdminPermanentSetting")
            ' システム設定取得
            appNameList.Add("GetSystemSetting")
            ' 機器詳細情報取得(システム情報)
            appNameList.Add("GetDeviceInfoDetail_System")
            '有効機能情報取得
            appNameList.Add("GetEnableFunctionInfo")
            ' 日付時刻設定取得
            appNameList.Add("GetDateTimeSetting")
            ' セキュリティー設定取得
            appNameList.Add("GetDevicePermanentSetting_Security")
            ' 操作カスタマイズ設定
            appNameList.Add("GetOperationLevelSetting")
            'ボックス属性設定情報取得
            appNameList.Add("GetBoxConfiguration")
            ' 消耗品情報取得
            appNameList.Add("GetConsumableList")
            ' コピー属性情報取得
            appNameList.Add("GetCopyConfiguration")
            '部品情報取得
            appNameList.Add("GetDevicePartsStatus")
            'Panel情報取得
            appNameList.Add("GetPanelSetting")
            'Storage情報取得
            appNameList.Add("GetStorageInf")
            'TSI/CSI 永続設定情報取得
            appNameList.Add("GetDevicePermanentSetting_Tsi")
            'Refer Licence設定取得
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            'Device Info 取得
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            ' Fax 永続設定情報データ
            appNameList.Add("GetDevicePermanentSetting_Fax")

            ' This overload only lists request names and sends nothing. Entries are appended to
            ' the caller's collection without clearing or checking for duplicates, and the flag is
            ' still set to True.
            Me.m_IsReadedAdminSet = True

            Return True

        End Function
        ''' <summary>
        ''' 管理者データの取得(共通)
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        ''' <remarks>
        ''' 管理者設定取得に必要な処理を行う
        ''' </remarks>
        Protected Function GetAdminDataCommon() As Boolean
            '定形データのメッセージ情報取得
            If Me.GetSupportMessage() = False Then
                ' The reads run in this fixed order and stop at the first one that returns False.
                ' Settings already read stay stored on the target device, and m_IsReadedAdminSet
                ' is not set in that case.
                Return False
            End If
            '定形データのメッセージ情報取得
            If Me.GetDeviceInfoDetail_FwVersion() = False Then
                Return False
            End If
            '定形データのメッセージ情報取得
            If Me.GetDeviceInfo_SupportFunction() = False Then
                Return False
            End If
            '定形データのメッセージ情報取得
            If Me.GetDeviceInfo_ExtensionFunction() = False Then
                Return False
            End If
            'ネットワークファックスリソース情報 取得
            If Me.GetDevicePermanentSetting_NetworkFax() = False Then
                Return False
            End If
            'IFAX情報取得
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                ' The IFax read is skipped, not failed, when IsSupportIfax is False. The flag is
                ' read as it stands at this point, after GetDeviceInfo_SupportFunction has run in
                ' this sequence.
                If Me.GetDevicePermanentSetting_IFax() = False Then
                    Return False
                End If
            End If
            'オプション情報取得
            If Me.GetDeviceInfo_Option() = False Then
                Return False
            End If
            '仕向地情報取得
            If Me.GetDeviceInfoDetail_MarketArea() = False Then
                Return False
            End If
            '機器ステータス取得
            If Me.GetDeviceStatus() = False Then
                Return False
            End If
            'カウンター情報取得
            If Me.GetCounter() = False Then
                Return False
            End If
            '管理者永続設定取得
            If Me.GetAdminPermanentSetting() = False Then
                Return False
            End If
            ' システム設定取得
            If Me.GetSystemSetting() = False Then
                Return False
            End If
            ' 日付時刻設定取得
            If Me.GetDateTimeSetting() = False Then
                Return False
            End If
            ' セキュリティ設定取得
            If Me.GetDevicePermanentSetting_Security() = False Then
                Return False
            End If
            ' 操作カスタマイズ設定
            If Me.GetOperationLevelSetting() = False Then
                Return False
            End If
            'ボックス属性設定情報取得
            If Me.GetBoxConfiguration() = False Then
                Return False
            End If
            ' 消耗品情報取得
            If Me.GetConsumableList() = False Then
                Return False
            End If
            ' コピー属性情報取得
            If Me.GetCopyConfiguration() = False Then
                Return False
            End If
            '部品情報取得
            If Me.GetDevicePartsStatus() = False Then
                Return False
            End If
            'Panel情報取得
            If Me.GetPanelSetting() = False Then
                Return False
            End If
            'Storage情報取得
            If Me.GetStorageInf() = False Then
                Return False
            End If
            'TSI/CSI 永続設定情報取得
            If Me.GetDevicePermanentSetting_Tsi() = False Then
                Return False
            End If
            'Refer Licence設定取得
            If Me.GetDevicePermanentSetting_ReferLicence() = False Then
                Return False
            End If
            'Device Info 取得
            If Me.GetDevicePermanentSetting_AuthDevice() = False Then
                Return False
            End If
            ' Fax 永続設定情報取得
            If Me.GetDevicePermanentSetting_Fax() = False Then
                Return False
            End If

            ' Set only after every read in the chain has succeeded.
            Me.m_IsReadedAdminSet = True

            Return True

        End Function
        ''' <summary>
        ''' WSDL情報を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        ''' <remarks></remarks>
        Protected Function GetWsdlInf() As Boolean
            ' The protocol version sent is the major and minor part of m_OapVersion, cast to the
            ' SDK Version type. Type All asks for the whole description in one archive.
            Dim strAppName As String = String.Format("<AppReqGetWsdl><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><Type>All</Type></AppReqGetWsdl>", Me.m_AuthKey, _
                                                     CType(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), _
                                                     CType(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString())
            Dim intTimeOut As Integer = 0
            Dim intRetryCount As Integer = 0

            Dim wsdlPath As String = ""
            ' The host address is used as a folder name under the cache folder, one folder per
            ' device.
            Dim strHostAddress As String = Me.m_DeviceManagementInfo.HostAddress

            ' Windows does not accept ':' in a folder name, so a host with a port such as
            ' host:8080 is stored under host_8080.
            If strHostAddress.IndexOf(":") > -1 Then
                strHostAddress = Replace(strHostAddress, ":", "_")
            End If

            Try
                ' Both the cache root and the per-host folder are created when missing, so the
                ' archive can be written on first use.
                wsdlPath = Me.WsdlCacheFolderPath & "\" & strHostAddress
                ' キャッシュパスが存在するかチェック
                If Directory.Exists(Me.WsdlCacheFolderPath) = False Then
                    ' パスを作成
                    Directory.CreateDirectory(Me.WsdlCacheFolderPath)
                End If

                ' WSDLの保存領域が存在するかチェック
                If Directory.Exists(wsdlPath) = False Then
                    ' パスを作成
                    Directory.CreateDirectory(wsdlPath)
                End If

                ' zipファイル名指定
                Dim SaveFileName As String = wsdlPath + "\WSDL.zip"

                ' The reply is saved to WSDL.zip and unpacked into the host folder before the ack
                ' is checked. A file left from an earlier run sits at the same path.
                Dim response As String

                ' log output
                Me.myLogger.XmlLog("GetWsdlInf_In", strAppName)

                ' リクエスト実行
                response = Me.m_Req.Request("AppReqGetWsdl", intTimeOut, intRetryCount, strAppName, SaveFileName, False)

                ' log output
                Me.myLogger.XmlLog("GetWsdlInf_Out", response)

                ' WSDL取得
                CZipUtility.ExtractZip(SaveFileName, wsdlPath)

                Me.m_Response = response
                ' The archive has already been unpacked at this point, whether or not the reply is
                ' an ack.
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("GetWsdlInf", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetWsdl", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception, including one from unpacking the archive or creating the folders,
                ' returns False with no log entry and LastError unchanged.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' パネル設定を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetPanelSetting() As Boolean
            ' Reads the Panel item of the permanent settings into PermanentSetting.Panel. Timeout
            ' and retry count are passed as 0, as in every request here.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Panel</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                Me.myLogger.XmlLog("GetPanelSetting_In", strPost)

                response = Me.m_Req.Request("AppReqGetDevicePermanentSetting", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetPanelSetting_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' A parse failure returns False with no log entry and LastError unchanged.
                    ' Only a non-ack reply sets m_Fault and LastError.
                    If (CMessageUtility.SetPanelSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False) Then
                        Return False
                    End If

                    Me.log("GetPanelSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetPanelSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetPanelSetting", False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Storage情報を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetStorageInf() As Boolean
            ' Storage information is stored in AdminDeviceInfo.StorageInf rather than under
            ' DeviceDataB02. The log entries use the name GetStorageSetting, not the method name.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Storage</RequestItem><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                Me.myLogger.XmlLog("GetStorageInf_In", strPost)

                response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetStorageInf_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' The BackUp flag and password are part of the posted XML, and that XML is
                    ' written to the XML log just above.
                    If (CMessageUtility.SetStorageInf(response, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.StorageInf) = False) Then

                        Return False

                    End If

                    Me.log("GetStorageSetting", True)

                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetStorageSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION

                    Return False

                End If

                Return True

            Catch ex As Exception
                Me.log("GetStorageSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' コピー設定を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        ''' <remarks></remarks>
        Function GetCopyConfiguration() As Boolean
            ' No access modifier is given, so in a class this method is Public.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetCopyProgramConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetCopyProgramConfiguration>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                Me.myLogger.XmlLog("GetCopyConfiguration_In", strPost)

                response = Me.m_Req.Request("AppReqGetCopyProgramConfiguration", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetCopyConfiguration_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                    ' The result is stored under DeviceDataB02.Address, not under the admin
                    ' settings. A non-ack reply sets GETCONFIG rather than GET_OPTION.
                    If (CMessageUtility.SetCopyConfiguration(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.CopyConfiguration) = False) Then
                        Return False
                    End If

                    Me.log("GetCopyConfiguration", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetCopyConfiguration", False)
                    Me.LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("GetCopyConfiguration", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' アラート設定を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetAlertSetting() As Boolean
            ' Alert settings are not read by either GetAdminDataCommon overload, so this runs only
            ' when called on its own.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Alert</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                Me.myLogger.XmlLog("GetAlertSetting_In", strPost)

                response = Me.m_Req.Request("AppReqGetDevicePermanentSetting", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetAlertSetting_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    If (CMessageUtility.SetAlertSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) = False) Then
                        Return False
                    End If

                    Me.log("GetAlertSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetAlertSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetAlertSetting", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' デバイスステータスを取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetDeviceStatus() As Boolean
            ' This uses the AppReqGetDeviceStatus2 request. The result goes into
            ' AdminDeviceInfo.StatusInfo.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetDeviceStatus2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceStatus2>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                Me.myLogger.XmlLog("GetDeviceStatus_In", strPost)

                response = Me.m_Req.Request("AppReqGetDeviceStatus2", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetDeviceStatus_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    If (CMessageUtility.SetDeviceStatus(response, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.StatusInfo) = False) Then
                        Return False
                    End If

                    Me.log("GetDeviceStatus", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetDeviceStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetDeviceStatus", False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' システム設定を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetSystemSetting() As Boolean
            ' Reads the System item into SystemPermanentSetting, using the same request name as
            ' the Panel, DateTime and OperationLevel reads. Only the RequestItem element differs.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>System</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                Me.myLogger.XmlLog("GetSystemSetting_In", strPost)

                response = Me.m_Req.Request("AppReqGetDevicePermanentSetting", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetSystemSetting_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    If (CMessageUtility.SetSystemSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) = False) Then
                        Return False
                    End If

                    Me.log("GetSystemSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetSystemSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetSystemSetting", False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' 有効機能一覧を取得する
        ''' </summary>
        ''' <returns></returns>
        Public Function GetEnableFunctionInfo() As Boolean

            ' When the device does not list this API, the method returns True without a request.
            ' m_SupportApiList must already be filled, or this line throws outside the Try.
            If Not Me.m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
                Return True
            End If

            ' The serial number is taken from data already stored on the device object. It must be
            ' read before this runs, or an empty or stale number is sent.
            Dim serialNo As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

            Dim strPost As String = String.Format("<AppReqGetEnableFunctionInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo>", Me.m_AuthKey, serialNo)
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            Dim response As String
            Try
                ' log output
                myLogger.XmlLog("GetEnableFunctionInfo_In", strPost)

                response = Me.m_Req.Request("AppReqGetEnableFunctionInfo", intTimeOut, intRetry, strPost)

                ' log output
                myLogger.XmlLog("GetEnableFunctionInfo_Out", response)

                Me.m_Response = response

                ' This method writes no log entries on any path, unlike the other Get methods.
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    If CMessageUtility.SetEnableFunctionInfo(response, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
                        Return True
                    End If
                    Return False
                End If

                ' Reached only for a non-ack reply. A parse failure returns False above without
                ' setting m_Fault.
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            Catch ex As Exception
                ' An exception returns False with LastError unchanged.
                Return False
            End Try
        End Function
        ''' <summary>
        ''' 日付/時刻を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetDateTimeSetting() As Boolean
            ' A non-ack reply sets GET_DATETIME. The parsed result goes into
            ' PermanentSetting.DateTimeSetting.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>DateTime</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                myLogger.XmlLog("GetDateTimeSetting_In", strPost)

                response = Me.m_Req.Request("AppReqGetDevicePermanentSetting", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetDateTimeSetting_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    If (CMessageUtility.SetDateTimeSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False) Then
                        Return False
                    End If

                    Me.log("GetDateTimeSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetDateTimeSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetDateTimeSetting", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' 操作カスタマイズ設定を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetOperationLevelSetting() As Boolean
            ' A non-ack reply sets GET_OPERATION_LEVEL. The parsed result goes into
            ' PermanentSetting.OperationLevel.
            Dim strPost As String
            Dim intRetry As Integer = 0
            Dim intTimeOut As Integer = 0

            strPost = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OperationLevel</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)

            Dim response As String
            Try
                ' log output
                Me.myLogger.XmlLog("GetOperationLevelSetting_In", strPost)

                response = Me.m_Req.Request("AppReqGetDevicePermanentSetting", intTimeOut, intRetry, strPost)

                ' log output
                Me.myLogger.XmlLog("GetOperationLevelSetting_Out", response)

                Me.m_Response = response
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    If (CMessageUtility.SetOperationLevelSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) = False) Then

                        Return False
                    End If

                    Me.log("GetOperationLevelSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetOperationLevelSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetOperationLevelSetting", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' 部品状態詳細一覧を取得する
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        Public Function GetDevicePartsStatus() As Boolean

            ' Feed Trayを取得
            If Me.GetDevicePartsStatus_FeedTray() = False Then
                ' The parts are read in this fixed order, and the first part that fails ends the
                ' sequence. Parts read before it keep their stored status.
                Return False
            End If
            ' Output Trayを取得
            If Me.GetDevicePartsStatus_OutputTray() = False Then
                Return False
            End If
            ' Tonerを取得
            If Me.GetDevicePartsStatus_Toner() = False Then
                Return False
            End If
            '  Adfを取得
            If Me.GetDevicePartsStatus_Adf() = False Then
                Return False
            End If
            '  Platenを取得
            If Me.GetDevicePartsStatus_Platen() = False Then
                Return False
            End If
            '  KeyDeviceを取得
            If Me.GetDevicePartsStatus_KeyDevice() = False Then
                Return False
            End If
            ' Hddを取得
            If Me.GetDevicePartsStatus_Hdd() = False Then
                Return False
            End If
            ' Rdsを取得
            If Me.GetDevicePartsStatus_Rds() = False Then
                Return False
            End If

            ' Success is logged here only once all eight part reads have returned True. A failure
            ' is not logged by this method.
            Me.log("GetDevicePartsStatus", True)

            Return True
        End Function

#End Region


    End Class
End Namespace
