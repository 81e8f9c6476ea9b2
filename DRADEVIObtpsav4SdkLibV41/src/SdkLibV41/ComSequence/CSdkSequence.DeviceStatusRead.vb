' Reads device state and settings through the OpenAPI XML interface and stores each result in the
' matching branch of m_targetDevice. Each Get method builds an XML request that carries m_AuthKey
' and sends it through m_Req.Request. It logs both request and response, keeps the raw reply in
' m_Response, and on an Ack passes it to a CMessageUtility Set routine that fills the target
' object. On a Fault it records m_Fault, calls GetOpenApiError, writes a failure log entry and
' sets LastError, while exceptions become a plain False. GetWsdlInf also caches the device's WSDL
' files on disk per host and falls back to bundled archives, and GetDevicePartsStatus runs the
' per-part reads in a fixed order.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenAPISDK
Imports System.IO

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' WSDL情報を取得するAPIを行う
        ''' </summary>
        ''' <returns>成否</returns>
        Protected Function GetWsdlInf() As Boolean
            Dim Req As String
            Dim Res As String

            Dim bGetZip As Boolean

            Dim day As Integer
            Dim hour As Integer
            Dim Body As String
            Dim HostAddress As String

            ' The request names the Major and Minor of m_OapVersion and asks for Type All, so the
            ' archive returned belongs to the protocol version this sequence is using.
            Req = String.Format("<AppReqGetWsdl>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<Version>" &
                                      "<Major>{1}</Major>" &
                                      "<Minor>{2}</Minor>" &
                                  "</Version>" &
                                  "<Type>All</Type>" &
                              "</AppReqGetWsdl>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
            ' day and hour are zero here and in every other request in this file, and Request
            ' receives them unchanged.
            day = 0
            hour = 0
            Body = ""

            HostAddress = m_DeviceManagementInfo.HostAddress
            If (HostAddress.IndexOf(":") > -1) Then
                HostAddress = Replace(HostAddress, ":", "_")
            End If
            ' bGetZip starts True and is cleared whenever the downloaded archive cannot be used,
            ' either because the reply is a Fault or because no file arrived. That sends control
            ' to the bundled-archive fallback further down.
            bGetZip = True

            Try


                Body = WsdlCacheFolderPath & "\" & HostAddress


                'キャッシュフォルダが存在しない場合は、作成
                If Not Directory.Exists(WsdlCacheFolderPath) Then
                    Directory.CreateDirectory(WsdlCacheFolderPath)
                End If

                ' The host folder is created on its own check, so a cache root that already exists
                ' from another host is left alone and only the new subfolder is added.
                If Not Directory.Exists(Body) Then
                    Directory.CreateDirectory(Body)
                End If


                ' The download is expected at this path. Whether a file actually exists here, and
                ' not the Ack alone, decides whether the device's own WSDL is used.
                Dim strZipFilePath As String = Body + "\WSDL.zip"

                ' WSDL情報取得API
                myLogger.XmlLog("GetWsdlInf_In", Req)
                ' This Request overload is given the zip path as well as the XML. The code
                ' afterwards trusts the archive only if File.Exists finds it there.
                Res = m_Req.Request("AppReqGetWsdl", day, hour, Req, strZipFilePath, False)
                myLogger.XmlLog("GetWsdlInf_Out", Res)
                ' Each method in this file overwrites m_Response with its latest raw reply, so
                ' callers can inspect the reply after any of them returns.
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    '取得したWSDLファイルが存在するならば
                    If File.Exists(strZipFilePath) Then

                        ' The downloaded archive is unpacked into the same per-host folder that
                        ' holds WSDL.zip, and the success is logged under GetWsdlInf.
                        Call CZipUtility.ExtractZip(strZipFilePath, Body)
                        log("GetWsdlInf", True)

                    Else

                        '取得したWSDLファイルが存在しないならば
                        bGetZip = False

                    End If

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetWsdl", False)

                    ' A Fault sets LastError to GET_OPTION, but the method can still return True
                    ' if the fallback archive below exists. Callers should therefore judge the
                    ' outcome by the return value and not by LastError alone.
                    LastError = ESDKLIBERROR.GET_OPTION
                    bGetZip = False


                End If

                ' WSDL取得失敗時に、機種判別
                If Not bGetZip Then

                    'SysOIDリストを取得
                    Dim sysOIDList As ArrayList = New ArrayList
                    ' Fallback path: the TargetSysOIDTable entries are copied into a list so that
                    ' the device's SysObjectId can be matched against them to choose one of two
                    ' bundled archives under m_DataFolder.
                    sysOIDList.AddRange(TargetSysOIDTable)
                    sysOIDList.Sort()

                    'SysOIDがリストに含まれる場合
                    If sysOIDList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

                        ' This branch is reached when the SysObjectId, with its last two
                        ' characters cut off, is in the table; for example a.b.c.1 is looked up as
                        ' a.b.c. An id shorter than two characters makes Substring throw, and the
                        ' Catch turns that into False.
                        strZipFilePath = m_DataFolder & "\Define\GartaLia\WSDL\wsdl_ar.zip"

                    Else

                        ' Any device whose trimmed id matches no table entry gets the wsdl_do2
                        ' archive instead.
                        strZipFilePath = m_DataFolder & "\Define\GartaLia\WSDL\wsdl_do2.zip"

                    End If

                    '機種情報が存在する場合
                    If (File.Exists(strZipFilePath)) Then

                        ' The fallback is logged as a success under GetWsdlInf, the same entry a
                        ' real download produces, so the log alone does not show which source was
                        ' used.
                        log("GetWsdlInf", True)

                    Else
                        ' Without a bundled archive there is nothing to extract. This is the only
                        ' False result in the method that does not come from an exception, and it
                        ' sets GET_OPTION again.
                        log("GetWsdl", False)
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False

                    End If

                    ' The bundled archive is extracted into the same per-host folder, so readers
                    ' of the cache find the WSDL files in one place whichever source supplied
                    ' them.
                    CZipUtility.ExtractZip(strZipFilePath, Body)


                End If

                ' 成功時はログZIPを作っておく
                Call CZipUtility.CompressZip(m_LogFolder)


                ' Reaching this line means WSDL files were extracted from one of the two sources,
                ' and the log folder has just been zipped on that same path.
                Return True
            Catch ex As Exception
                ' Any exception ends here with False, no log entry and LastError unchanged. This
                ' covers folder creation, the request, extraction, the SysObjectId trim and log
                ' compression.
                Return False

            End Try

        End Function

        ''' <summary>
        ''' パネル設定の取得を行う
        ''' </summary>
        Public Function GetPanelSetting() As Boolean

            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' This asks the permanent-setting API for the Panel item only. GetAlertSetting,
            ' GetSystemSetting, GetDateTimeSetting and GetOperationLevelSetting send the same
            ' request type with a different RequestItem.
            Req = String.Format("<AppReqGetDevicePermanentSetting>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>Panel</RequestItem>" &
                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetDevicePermanentSetting
                myLogger.XmlLog("GetPanelSetting_In", Req)
                Res = m_Req.Request("AppReqGetDevicePermanentSetting", day, hour, Req)
                myLogger.XmlLog("GetPanelSetting_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    ' The Ack reply is parsed straight into PermanentSetting.Panel of
                    ' m_targetDevice. If parsing fails, the method returns False with no log entry
                    ' and LastError left as it was.
                    If Not CMessageUtility.SetPanelSetting(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) Then
                        Return False
                    End If
                    log("GetPanelSetting", True)

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetPanelSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    ' LastError is set only for a Fault. A parse failure or an exception keeps
                    ' whatever value an earlier call left.
                    Return False
                End If

            Catch ex As Exception
                ' An exception from sending, logging or parsing is logged as a failure and
                ' reported as False. m_Response may still hold the reply if the exception came
                ' after it was stored.
                log("GetPanelSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' ストレージ情報の取得を行う
        ''' </summary>
        Public Function GetStorageInf() As Boolean

            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' This requests the Storage detail with BackUp set to true. The reply fills
            ' AdminDeviceInfo.StorageInf rather than the permanent-setting tree.
            Req = String.Format("<AppReqGetDeviceInfoDetail>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>Storage</RequestItem>" &
                                  "<BackUp>true</BackUp>" &
                                  "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" &
                              "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            day = 0
            hour = 0
            ' StorageInfデータは自己診断機能用になります。
            ' 生体認証を設定していると[HDDにバックアップ]を使用時にOpenAPIがFaultを返します。
            ' PWD情報を無理に注入し、Fault対応を回避しました。
            ' SE程確認が必要な処理ですがFault対応は行わず
            ' SystemSettingパスワードが入っていればOpenAPI成功
            Try
                ' ストレージ情報の取得
                myLogger.XmlLog("GetStorageInf_In", Req)
                Res = m_Req.Request("AppReqGetDeviceInfoDetail", day, hour, Req)
                myLogger.XmlLog("GetStorageInf_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    ' A parse failure returns False silently. Success and Fault are logged under
                    ' the name GetStorageSetting and not GetStorageInf, so log searches should use
                    ' that name.
                    If Not CMessageUtility.SetStorageInf(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) Then

                        Return False

                    End If

                    log("GetStorageSetting", True)

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetStorageSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If

            Catch ex As Exception
                log("GetStorageSetting", False)
                Return False
            End Try

            Return True

        End Function


        ''' <summary>
        ''' コピーコンフィギュレーション取得
        ''' </summary>
        ''' <returns>成否</returns>
        Public Function GetCopyConfiguration() As Boolean

            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' The request carries only the auth key, so the whole copy program configuration comes
            ' back and is parsed into DeviceDataB02.Address.CopyConfiguration.
            Req = String.Format("<AppReqGetCopyProgramConfiguration>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                              "</AppReqGetCopyProgramConfiguration>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetCopyProgramConfiguration
                myLogger.XmlLog("GetCopyConfiguration_In", Req)
                Res = m_Req.Request("AppReqGetCopyProgramConfiguration", day, hour, Req)
                myLogger.XmlLog("GetCopyConfiguration_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    If Not CMessageUtility.SetCopyConfiguration(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration) Then
                        Return False
                    End If
                    log("GetCopyConfiguration", True)

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetCopyConfiguration", False)
                    ' A Fault here is reported as GETCONFIG, unlike the GET_OPTION code most reads
                    ' in this file use, so a copy-configuration failure has its own code.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

            Catch ex As Exception
                log("GetCopyConfiguration", False)
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' 装置アラートの設定値を取得する
        ''' </summary>
        Public Function GetAlertSetting() As Boolean

            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' RequestItem Alert uses the same permanent-setting request as the Panel read, and the
            ' reply goes to PermanentSetting.Alert.
            Req = String.Format("<AppReqGetDevicePermanentSetting>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>Alert</RequestItem>" &
                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetDevicePermanentSetting
                myLogger.XmlLog("GetAlertSetting_In", Req)
                Res = m_Req.Request("AppReqGetDevicePermanentSetting", day, hour, Req)
                myLogger.XmlLog("GetAlertSetting_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    ' A parse failure returns False without a log entry, while success and Fault
                    ' are both logged under GetAlertSetting.
                    If Not CMessageUtility.SetAlertSetting(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) Then
                        Return False
                    End If
                    log("GetAlertSetting", True)

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetAlertSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As Exception
                log("GetAlertSetting", False)
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' 機器の電源状態を得る。
        ''' </summary>
        Public Function GetDeviceStatus() As Boolean
            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' AppReqGetDeviceStatus2 takes only the auth key, and its reply is stored in
            ' AdminDeviceInfo.StatusInfo rather than in the settings tree.
            Req = String.Format("<AppReqGetDeviceStatus2>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                              "</AppReqGetDeviceStatus2>", m_AuthKey)

            day = 0
            hour = 0

            Try
                ' AppReqGetDeviceStatus2
                myLogger.XmlLog("GetDeviceStatus_In", Req)
                Res = m_Req.Request("AppReqGetDeviceStatus2", day, hour, Req)
                myLogger.XmlLog("GetDeviceStatus_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    ' If SetDeviceStatus cannot parse the Ack, False is returned before any log
                    ' entry, so only the XmlLog lines show that the call happened.
                    If Not CMessageUtility.SetDeviceStatus(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) Then
                        Return False
                    End If

                    log("GetDeviceStatus", True)
                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetDeviceStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If

            Catch ex As Exception
                log("GetDeviceStatus", False)
                Return False
            End Try
            Return True

        End Function


        ''' <summary>
        ''' SystemSettingを得る。
        ''' </summary>
        Public Function GetSystemSetting() As Boolean
            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' RequestItem System selects the system part of the permanent settings, which fills
            ' PermanentSetting.SystemPermanentSetting.
            Req = String.Format("<AppReqGetDevicePermanentSetting>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>System</RequestItem>" &
                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetDevicePermanentSetting
                myLogger.XmlLog("GetSystemSetting_In", Req)
                Res = m_Req.Request("AppReqGetDevicePermanentSetting", day, hour, Req)
                myLogger.XmlLog("GetSystemSetting_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    If Not CMessageUtility.SetSystemSetting(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) Then
                        Return False
                    End If
                    log("GetSystemSetting", True)

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetSystemSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As Exception
                log("GetSystemSetting", False)
                Return False
            End Try

            Return True
        End Function
        ''' <summary>
        ''' 有効機能情報を取得する
        ''' </summary>
        ''' <returns>成否</returns>
        Public Function GetEnableFunctionInfo() As Boolean

            ' リストに含まれていなかった場合、data残しTrue
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
                ' When m_SupportApiList does not name this API, nothing is sent and True is
                ' returned, so EnableFunctionInfo keeps what it already held. The list is read
                ' outside the Try, so it has to be set before this call.
                Return True
            End If

            Dim Req As String
            Dim Res As String

            Dim day As Integer
            Dim hour As Integer

            ' リクエストの生成
            Dim strDeviceSerialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

            ' The request carries whatever SerialNumber holds at this point, so the device detail
            ' information has to be loaded earlier in the sequence. The property chain is also
            ' read outside the Try, so a missing object raises instead of returning False.
            Req = String.Format("<AppReqGetEnableFunctionInfo>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<DeviceSerialNumber>{1}</DeviceSerialNumber>" &
                              "</AppReqGetEnableFunctionInfo>", m_AuthKey, strDeviceSerialNumber)

            day = 0
            hour = 0

            Try
                ' APIの実行
                myLogger.XmlLog("GetEnableFunctionInfo_In", Req)
                Res = m_Req.Request("AppReqGetEnableFunctionInfo", day, hour, Req)
                myLogger.XmlLog("GetEnableFunctionInfo_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    ' This method writes no log entry on any path, unlike its neighbours. Its
                    ' activity shows only in the XmlLog request and response lines.
                    If Not CMessageUtility.SetEnableFunctionInfo(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
                        Return False
                    End If

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    ' A Fault sets GET_OPTION and returns False, and an exception returns False
                    ' with LastError unchanged.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Dateandtime設定を取得する
        ''' </summary>
        Public Function GetDateTimeSetting() As Boolean

            Dim Req As String
            Dim Res As String

            Dim day As Integer
            Dim hour As Integer

            ' RequestItem DateTime fills PermanentSetting.DateTimeSetting, and a Fault here is
            ' reported with its own code, GET_DATETIME.
            Req = String.Format("<AppReqGetDevicePermanentSetting>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>DateTime</RequestItem>" &
                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            day = 0
            hour = 0

            Try
                ' AppReqGetDevicePermanentSetting
                myLogger.XmlLog("GetDateTimeSetting_In", Req)
                Res = m_Req.Request("AppReqGetDevicePermanentSetting", day, hour, Req)
                myLogger.XmlLog("GetDateTimeSetting_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    If Not CMessageUtility.SetDateTimeSetting(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        Return False
                    End If
                    log("GetDateTimeSetting", True)

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    'Fault出力
                    GetOpenApiError()

                    log("GetDateTimeSetting", False)
                    LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If

            Catch ex As Exception
                log("GetDateTimeSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 操作レベル制御を取得する
        ''' </summary>
        Public Function GetOperationLevelSetting() As Boolean

            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' RequestItem OperationLevel fills PermanentSetting.OperationLevel, and a Fault is
            ' reported as GET_OPERATION_LEVEL.
            Req = String.Format("<AppReqGetDevicePermanentSetting>" &
                                "<OperatorInfo>" &
                                    "<AuthKey>{0}</AuthKey>" &
                                "</OperatorInfo>" &
                                "<RequestItem>OperationLevel</RequestItem>" &
                             "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetDevicePermanentSetting
                myLogger.XmlLog("GetOperationLevelSetting_In", Req)
                Res = m_Req.Request("AppReqGetDevicePermanentSetting", day, hour, Req)
                myLogger.XmlLog("GetOperationLevelSetting_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    If Not CMessageUtility.SetOperationLevelSetting(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) Then
                        Return False
                    End If
                    log("GetOperationLevelSetting", True)

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    'Fault出力
                    GetOpenApiError()

                    log("GetOperationLevelSetting", False)
                    LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If


            Catch ex As Exception
                log("GetOperationLevelSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 装置の部品状態を得る。
        ''' </summary>
        Public Function GetDevicePartsStatus() As Boolean

            ' The part reads run in a fixed order, and the first one that returns False stops the
            ' chain. Later parts then keep their previous data, and no success entry is written.
            If Not GetDevicePartsStatus_FeedTray() Then
                Return False
            End If

            If Not GetDevicePartsStatus_OutputTray() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Toner() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Adf() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Platen() Then
                Return False
            End If

            If Not GetDevicePartsStatus_KeyDevice() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Hdd() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Rds() Then
                Return False
            End If

            ' Only this aggregate success is logged. The individual part reads log only failures,
            ' all under this same name.
            log("GetDevicePartsStatus", True)

            Return True

        End Function

        ''' <summary>
        ''' 機器に装着されている給紙トレイの状態を得る。
        ''' </summary>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean
            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' Each part read sends AppReqGetDevicePartsStatus with one RequestItem, here FeedTray.
            ' The reply fills the matching list under AdminDeviceInfo.DevicePartStatus.
            Req = String.Format("<AppReqGetDevicePartsStatus>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>FeedTray</RequestItem>" &
                              "</AppReqGetDevicePartsStatus>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetDevicePartsStatus
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", Req)
                Res = m_Req.Request("AppReqGetDevicePartsStatus", day, hour, Req)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    ' The feed tray list is filled by SetDevicePartsStatus_FeedTray. A parse
                    ' failure returns False without a log entry, which still stops the chain in
                    ' GetDevicePartsStatus.
                    If Not CMessageUtility.SetDevicePartsStatus_FeedTray(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) Then
                        Return False
                    End If

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If


            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 機器に装着されている排紙トレイの状態を得る。
        ''' </summary>
        Public Function GetDevicePartsStatus_OutputTray() As Boolean
            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' This is the same pattern with RequestItem OutputTray, and the reply goes to
            ' OutputTrayStatusList.
            Req = String.Format("<AppReqGetDevicePartsStatus>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>OutputTray</RequestItem>" &
                              "</AppReqGetDevicePartsStatus>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetDevicePartsStatus
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", Req)
                Res = m_Req.Request("AppReqGetDevicePartsStatus", day, hour, Req)
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    If Not CMessageUtility.SetDevicePartsStatus_OutputTray(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                        Return False
                    End If

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    ' Failures are logged as GetDevicePartsStatus rather than per part, so the
                    ' part-specific XmlLog tags are what tell the reads apart in the log.
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If


            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' 機器に装着されているトナーの状態を得る。
        ''' </summary>
        Public Function GetDevicePartsStatus_Toner() As Boolean
            Dim Req As String
            Dim Res As String


            Dim day As Integer
            Dim hour As Integer

            ' Toner is the third read in the chain. It runs only after both tray reads succeed,
            ' and its reply fills TonerStatusList.
            Req = String.Format("<AppReqGetDevicePartsStatus>" &
                                  "<OperatorInfo>" &
                                      "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<RequestItem>Toner</RequestItem>" &
                              "</AppReqGetDevicePartsStatus>", m_AuthKey)

            day = 0
            hour = 0


            Try
                ' AppReqGetDevicePartsStatus
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", Req)
                Res = m_Req.Request("AppReqGetDevicePartsStatus", day, hour, Req)
                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", Res)
                m_Response = Res

                ' 応答判定
                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then

                    If Not CMessageUtility.SetDevicePartsStatus_Toner(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                        Return False
                    End If

                Else
                    ' Faultデータ
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)

                    ' Fault出力
                    GetOpenApiError()

                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If


            Catch ex As Exception
                ' As in the other part reads, an exception is logged under the shared name and
                ' returns False, so GetDevicePartsStatus skips the remaining parts.
                log("GetDevicePartsStatus", False)
                Return False
            End Try

            Return True
        End Function

    End Class
End Namespace
