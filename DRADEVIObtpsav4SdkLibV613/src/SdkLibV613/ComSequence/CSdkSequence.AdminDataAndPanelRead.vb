' Reads a device's administrator and panel settings over the device's XML request channel, loading
' each answer into the target device's data tree. Every reader follows the same steps: build an
' XML request carrying m_AuthKey, log it, send it through m_Req, keep the raw reply in m_Response,
' then either parse an acknowledged reply into one branch of DeviceDataB02 or record the fault and
' LastError. GetAdminDataCommon runs the readers in a fixed order and stops at the first failure.
' Some readers depend on earlier ones: the icon readers use the application and group lists that
' the setting readers store. GetWsdlInf caches the device's WSDL archive per host, falling back to
' a bundled archive chosen by SysObjectId.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV613.ComSequence

Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' Loads the working-day calendar for three consecutive years, one request per month, into
    ''' WorkingDaySetting. Returns True only if every month is acknowledged and parsed; the first
    ''' failure ends the whole read.
    ''' </summary>
    Public Function GetWorkingDaySetting() As Boolean
        Dim oResult As String = Nothing
        Dim reqData As String = ""
        Dim Y As Integer = 0
        Dim Z As Integer = 0
        Dim startyear As Integer
        Dim endyear As Integer

        startyear = getWorkingDayStartYear()
        ' The end year is inclusive, so the range covers three years. If startyear is N, endyear
        ' is N + 3 - 1 = N + 2, and the loops send 3 × 12 = 36 requests.
        endyear = startyear + 3 - 1

        Try
            ' The list is replaced with a new empty collection before any request, so each run
            ' starts empty rather than keeping what an earlier run left. Nothing is rolled back on
            ' an early return, so months parsed before a failure stay in place.
            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New CWorkingDaySettingCollection()

            For year As Integer = startyear To endyear

                For month As Integer = 1 To 12
                    reqData = ""
                    reqData = String.Format("<AppReqGetWorkingDaySetting>" &
                                            "<OperatorInfo>" &
                                            "<AuthKey>{0}</AuthKey>" &
                                            "</OperatorInfo>" &
                                            "<Year>{1}</Year>" &
                                            "<Month>{2}</Month>" &
                                            "</AppReqGetWorkingDaySetting>", Me.m_AuthKey, year.ToString, month.ToString)
                    Me.myLogger.XmlLog("GetWorkingDaySetting_In", reqData)
                    ' Year and month are written as plain integers in the request. For example,
                    ' year N and month 3 give <Year>N</Year><Month>3</Month>.
                    oResult = Me.m_Req.Request("AppReqGetWorkingDaySetting", Y, Z, reqData)
                    Me.myLogger.XmlLog("GetWorkingDaySetting_Out", oResult)
                    ' Only the reply to the latest request is kept, so after a failure m_Response
                    ' holds the reply for the month that failed.
                    Me.m_Response = oResult

                    If CMessageUtility.IsAck(oResult, Me.m_MessageNamespace) Then
                        ' A parse failure returns False without logging and without setting
                        ' LastError. Unlike a negative reply, it leaves LastError as an earlier
                        ' step set it.
                        If Not CMessageUtility.SetWorkingDaySetting(oResult, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
                            Return False
                        End If
                    Else
                        ' A negative reply is turned into m_Fault, and GetOpenApiError is called
                        ' before logging so the fault is already stored when the error is handled.
                        Me.m_Fault = CMessageUtility.GetFault(oResult, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("GetWorkingDaySetting", False)
                        LastError = ESDKLIBERROR.GET_WORKINGDAY
                        Return False
                    End If
                Next

            Next

            log("GetWorkingDaySetting", True)
            Return True

        Catch ex As Exception
            ' Any exception, from the request, the logger or parsing, ends the read as a
            ' GET_WORKINGDAY failure. The exception itself is not kept.
            log("GetWorkingDaySetting", False)
            LastError = ESDKLIBERROR.GET_WORKINGDAY
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Gives the first year of the three-year working-day window. It uses the local clock's current
    ''' year, so the window moves forward each new year.
    ''' </summary>
    Protected Function getWorkingDayStartYear() As Integer
        Return Today.Year
    End Function

    ''' <summary>
    ''' This overload sends no requests. It only appends the names of the read steps to the caller's
    ''' collection, after any entries already there, then marks the admin settings as read and
    ''' always returns True.
    ''' </summary>
    Protected Function GetAdminDataCommon(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
        appNameList.Add("GetSupportMessage")
        appNameList.Add("GetDeviceInfoDetail_FwVersion")
        appNameList.Add("GetDeviceInfo_SupportFunction")
        appNameList.Add("GetDeviceInfo_ExtensionFunction")
        appNameList.Add("GetDevicePermanentSetting_Fax")
        appNameList.Add("GetDevicePermanentSetting_NetworkFax")
        appNameList.Add("GetDevicePermanentSetting_IFax")
        appNameList.Add("GetDeviceInfo_Option")
        appNameList.Add("GetDeviceInfoDetail_MarketArea")
        appNameList.Add("GetDeviceStatus")
        appNameList.Add("GetCounter")
        appNameList.Add("GetAdminPermanentSetting")
        appNameList.Add("GetSystemSetting")
        appNameList.Add("GetUbiquitousPrintSetting")
        appNameList.Add("GetDeviceInfoDetail_System")
        appNameList.Add("GetEnableFunctionInfo")
        appNameList.Add("GetEnableFunctionInfo2")
        appNameList.Add("GetDateTimeSetting")
        appNameList.Add("GetDevicePermanentSetting_Security")
        appNameList.Add("GetOperationLevelSetting")
        appNameList.Add("GetBoxConfiguration")
        appNameList.Add("GetConsumableList")
        appNameList.Add("GetCopyConfiguration")
        appNameList.Add("GetDevicePartsStatus")
        appNameList.Add("GetPanelSetting")
        appNameList.Add("GetOpenapiAppSetting_App")
        appNameList.Add("GetOpenapiAppIcon_App")
        appNameList.Add("GetOpenapiAppSetting_Group")
        appNameList.Add("GetOpenapiAppIcon_GroupList")
        appNameList.Add("GetOpenapiAppGroupAffiliation")
        appNameList.Add("GetPanelTopMenu")
        appNameList.Add("GetOpenapiApplicationEntryList")
        appNameList.Add("GetStorageInf")
        appNameList.Add("GetDevicePermanentSetting_Tsi")
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")
        appNameList.Add("GetDevicePermanentSetting_AuthDevice")
        appNameList.Add("GetDevicePermanentSetting_Fax")
        appNameList.Add("GetDevicePermanentSetting_CommonPaperHandling")
        appNameList.Add("GetBoxPermanentSetting")
        ' Add V6.10 Start -----------------------------------------------------------------
        appNameList.Add("GetDeviceInfoDetail_SystemConnection")
        ' Add V6.10 End -------------------------------------------------------------------
        Me.m_IsReadedAdminSet = True
        ' The names here are not the same set of steps that the parameterless overload calls. For
        ' example, this list names GetOpenapiAppIcon_App and GetEnableFunctionInfo, and the
        ' sequence below calls GetAbbrConfiguration, which is not listed.
        Return True
    End Function

    ''' <summary>
    ''' Runs every admin-setting reader in the order below. The first reader that returns False ends
    ''' the sequence and returns False, and m_IsReadedAdminSet is then left unchanged. Readers that
    ''' run before the failure keep the data they stored.
    ''' </summary>
    Protected Function GetAdminDataCommon() As Boolean

        '2-11.エラーチェック
        If Not Me.GetSupportMessage() Then
            Return False
        End If

        '2-12.機能情報(FwVersion)取得
        If Not Me.GetDeviceInfoDetail_FwVersion() Then
            Return False
        End If

        '2-13.機能情報(サポートされる機能)取得
        If Not Me.GetDeviceInfo_SupportFunction() Then
            Return False
        End If

        '2-14.アドレス帳取得
        If Not Me.GetAbbrConfiguration() Then
            Return False
        End If

        '2-15.機能情報(拡張されたサポートを受ける機能)取得
        If Not Me.GetDeviceInfo_ExtensionFunction() Then
            Return False
        End If

        '2-17.本体設定(ネットワークFAX情報)取得
        If Not Me.GetDevicePermanentSetting_NetworkFax() Then
            Return False
        End If

        'Add Start 2015/1/13
        'ネットワークFAXをサポートする場合のみ
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            '2-18.本体設定(ネットワークFAX情報)取得
            If Not Me.GetDevicePermanentSetting_IFax() Then
                ' Reached only when the device reports IFax support; otherwise the IFax read is
                ' skipped and the sequence carries on. The flag comes from SupportFunction, which
                ' GetDeviceInfo_SupportFunction stores earlier, so that step must stay ahead of
                ' this one.
                Return False
            End If
        End If

        '2-18_2.機能情報（オプション情報）取得
        If Not Me.GetDeviceInfo_Option() Then
            Return False
        End If

        '2-16.機能情報(市場区分)取得
        If Not Me.GetDeviceInfoDetail_MarketArea() Then
            Return False
        End If

        '2-9.デバイス状態取得
        If Not Me.GetDeviceStatus() Then
            Return False
        End If

        '2-10.カウンタ取得
        If Not Me.GetCounter() Then
            Return False
        End If

        '2-34.管理者設定取得
        If Not Me.GetAdminPermanentSetting() Then
            Return False
        End If

        '2-23.本体設定(メールアドレス)取得(CV8ストレージVer必須の情報)
        If Not Me.GetSystemSetting() Then
            Return False
        End If

        '2-24.ユビキタスプリント設定(ON/OFF)取得
        If Not Me.GetUbiquitousPrintSetting() Then
            Return False
        End If

        '2-30.日時設定(日時情報)取得
        If Not Me.GetDateTimeSetting() Then
            Return False
        End If

        '2-28.本体設定(セキュリティ)取得
        If Not Me.GetDevicePermanentSetting_Security() Then
            Return False
        End If

        '2-31.機能情報(操作レベル)取得
        If Not Me.GetOperationLevelSetting() Then
            Return False
        End If

        '2-32.ボックス設定取得(ボックス一覧)
        If Not Me.GetBoxConfiguration() Then
            Return False
        End If

        '2-23.消耗品残量情報取得
        If Not Me.GetConsumableList() Then
            Return False
        End If

        '2-38.コピー設定取得
        If Not Me.GetCopyConfiguration() Then
            Return False
        End If

        '2-20.機能情報(部品ステータス)取得（PSstatusデバイスのみ）
        If Not Me.GetDevicePartsStatus() Then
            Return False
        End If

        'Add 2010/02/26 パネル設定取得
        '2-10.パネル設定取得
        If Not Me.GetPanelSetting() Then
            Return False
        End If

        '2-11.OpenAPIアプリケーション設定取得　＋　アイコン情報取得　－　アプリケーション一覧
        If Not Me.GetOpenapiAppSetting_App() Then
            ' This step stores the application list and GetOpenapiAppSetting_Group stores the
            ' group list. The icon readers GetOpenapiAppIcon_App and GetOpenapiAppIcon_GroupList
            ' read those lists, but this sequence does not call them.
            Return False
        End If

        '2-12.OpenAPIアプリケーション設定取得　＋　アイコン情報取得　－　アプリケーショングループ一覧
        If Not Me.GetOpenapiAppSetting_Group() Then
            Return False
        End If

        '2-13.OpenAPIアプリケーショングループ詳細設定取得
        If Not Me.GetOpenapiAppGroupAffiliation() Then
            Return False
        End If

        '2-23.パネル設定(トップメニュー)
        If Not Me.GetPanelTopMenu() Then
            Return False
        End If

        '2-24.OpenAPIアプリケーションEntry配列
        If Not Me.GetOpenapiApplicationEntryList() Then
            Return False
        End If

        '2-25.ストレージ情報取得
        If Not Me.GetStorageInf() Then
            Return False
        End If

        '2-26.パーミッション設定取得_転送機能設定
        If Not Me.GetDevicePermanentSetting_Tsi() Then
            Return False
        End If

        '2-27.パーミッション設定取得_参照可能機能設定
        If Not Me.GetDevicePermanentSetting_ReferLicence() Then
            Return False
        End If

        '2-28.パーミッション設定取得_機器認証
        If Not Me.GetDevicePermanentSetting_AuthDevice() Then
            Return False
        End If

        '2-29.本体設定（Fax fax2設定）取得
        If Not Me.GetDevicePermanentSetting_Fax() Then
            Return False
        End If

        '2-30.本体設定（メディアタイプ定義取得）
        If Not Me.GetDevicePermanentSetting_CommonPaperHandling() Then
            Return False
        End If

        ' Set only after every step has succeeded, so callers can use the flag to know the whole
        ' data tree was loaded in this pass.
        Me.m_IsReadedAdminSet = True
        Return True
    End Function
    ''' <summary>
    ''' 指定されたデバイスよりWSDL情報を取得する
    ''' </summary>
    ''' <returns>取得結果</returns>
    Protected Function GetWsdlInf() As Boolean '2010/03/23 
        ' Downloads the device's WSDL archive into a per-host cache folder and extracts it there.
        ' If the download fails or returns no file, it extracts a bundled archive chosen from the
        ' device's SysObjectId instead. Returns True when either archive was extracted.
        Dim ret As Boolean = Nothing
        Dim oResult As String = Nothing
        Dim hostAdd As String
        Dim reqData As String = String.Format("<AppReqGetWsdl>" & _
                                                    "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<Version>" & _
                                                      "<Major>{1}</Major>" & _
                                                      "<Minor>{2}</Minor>" & _
                                                    "</Version>" & _
                                                    "<Type>All</Type>" & _
                                                  "</AppReqGetWsdl>", Me.m_AuthKey, Me.m_OapVersion.Major, Me.m_OapVersion.Minor)
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim wsdlFolderPath As String = ""

        ' The host address names the cache subfolder, so each device keeps its own extracted WSDL.
        hostAdd = Me.m_DeviceManagementInfo.HostAddress

        '2010/2/12 WSDLの有無もしくはhostAdd変化をチェックする場合分けを追加 ここから
        ' ":"はフォルダ名には使えないため
        If hostAdd.IndexOf(":") > -1 Then
            ' Colons cannot appear in a folder name, so each one becomes an underscore. For
            ' example, "fe80::1" gives the folder "fe80__1", and "host:8080" gives "host_8080".
            hostAdd = Replace(hostAdd, ":", "_", 1, -1, CompareMethod.Binary)
        End If
        ret = True
        ' Any exception, from folder creation, the request, extraction or compression, returns
        ' False without logging and without setting LastError.
        Try
            '.wsdlファイルを保存するフォルダが存在しないもしくはファイルが存在しないのならダウンロードを試みる
            wsdlFolderPath = Me.WsdlCacheFolderPath & "\" & hostAdd

            ' The parent cache folder is created before the host folder, so the zip path below
            ' always has a folder to be written into.
            If Not System.IO.Directory.Exists(Me.WsdlCacheFolderPath) Then
                System.IO.Directory.CreateDirectory(Me.WsdlCacheFolderPath)
            End If
            If Not System.IO.Directory.Exists(wsdlFolderPath) Then
                System.IO.Directory.CreateDirectory(wsdlFolderPath)
            End If

            ' The archive always lands under the same name in the host folder, so a later download
            ' overwrites the earlier one.
            Dim wsdlInfo As String = wsdlFolderPath & "\WSDL.zip"

            myLogger.XmlLog("GetWsdlInf_In", reqData)
            ' The extra path argument gives the attachment target. After an acknowledged reply,
            ' the archive is expected at wsdlInfo, and that is checked below.
            oResult = Me.m_Req.Request("AppReqGetWsdl", X, Y, reqData, wsdlInfo, False)
            myLogger.XmlLog("GetWsdlInf_Out", oResult)
            Me.m_Response = oResult

            If CMessageUtility.IsAck(oResult, Me.m_MessageNamespace) Then
                If System.IO.File.Exists(wsdlInfo) Then
                    CZipUtility.ExtractZip(wsdlInfo, wsdlFolderPath)
                    log("GetWsdlInf", True)
                    '2010/3/19 壊れていた辺り改修
                Else
                    ' An acknowledged reply with no archive on disk is treated like a failed
                    ' download and goes to the fallback. LastError is not set on this path.
                    ret = False
                End If

            Else
                '失敗
                m_Fault = CMessageUtility.GetFault(oResult, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                log("GetWsdl", False)
                ' A negative reply sets LastError to GET_OPTION, but the fallback below can still
                ' succeed and reset it to NO_ERROR.
                LastError = ESDKLIBERROR.GET_OPTION
                ret = False

            End If

            ' The fallback picks a bundled archive under m_DataFolder that matches the device,
            ' then extracts it into the same host folder that a download would have used.
            If Not ret Then
                'ダウンロードできなかったらローカルの情報を使おうとする
                'WSDLがコピーできなかった場合
                Dim zeusSCategoryList As New System.Collections.ArrayList
                Dim zeusDRAVATRO1stSysOIDList As New System.Collections.ArrayList
                Dim heliosLCategoryList As New System.Collections.ArrayList
                Dim minervaDRAVATRO1stSysOIDList As New System.Collections.ArrayList
                Dim zeusSZX01stSysOIDList As New System.Collections.ArrayList
                Dim zeusDRAVATRO1stSysOIDList_ph40 As New System.Collections.ArrayList
                Dim vnsmlkph40_1stSysOIDList As New System.Collections.ArrayList
                Dim solrovikSCategoryList As New System.Collections.ArrayList

                ' Each table is copied into its own ArrayList so that membership can be tested
                ' with Contains.
                zeusSCategoryList.AddRange(Me.ZuesS1stSysOIDTable)
                zeusDRAVATRO1stSysOIDList.AddRange(Me.Welsadex2ndSysOIDTable)
                heliosLCategoryList.AddRange(Me.HeliosL1stSysOIDTable)
                minervaDRAVATRO1stSysOIDList.AddRange(Me.MinervaDRAVATRO1stSysOIDTable)
                zeusSZX01stSysOIDList.AddRange(Me.ZeusSZX01stSysOIDTable)
                zeusDRAVATRO1stSysOIDList_ph40.AddRange(Me.ZeusDRAVATRO1stSysOIDTable)
                vnsmlkph40_1stSysOIDList.AddRange(Me.LorrelorRENNEVO1stSysOIDTable)
                solrovikSCategoryList.AddRange(Me.SolrovikSSysOIDTable)
                'デバイスカテゴリと1stSysOIDの対応表から寝返し
                zeusSCategoryList.Sort()
                ' ArrayList.Contains searches linearly and does not rely on order, so sorting does
                ' not change which branch matches below.
                zeusDRAVATRO1stSysOIDList.Sort()
                heliosLCategoryList.Sort()
                zeusSZX01stSysOIDList.Sort()
                zeusDRAVATRO1stSysOIDList_ph40.Sort()
                vnsmlkph40_1stSysOIDList.Sort()
                solrovikSCategoryList.Sort()

                'デバイスのファームVeの上２けたから使用するWSDLフォルダの検索
                If vnsmlkph40_1stSysOIDList.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    wsdlInfo = Me.m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_LorrelorRENNEVOPh40.zip"
                    '圧縮率 5% A3Hは邪魔 14:32 2010/08/25 Add
                ElseIf zeusDRAVATRO1stSysOIDList_ph40.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    wsdlInfo = Me.m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusDRAVATROPh40.zip"
                    'GRなので邪魔 Add 14:30 2010/08/25 
                ElseIf zeusSZX01stSysOIDList.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    wsdlInfo = Me.m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSZX0Ph40.zip"
                ElseIf minervaDRAVATRO1stSysOIDList.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    wsdlInfo = Me.m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_MnvDRAVATROPh40.zip"
                ElseIf heliosLCategoryList.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    wsdlInfo = Me.m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_GarladorLPh40.zip"
                ElseIf zeusSCategoryList.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    wsdlInfo = Me.m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSPh40.zip"
                    'SolrovikS追加 '10/02/22 10:00
                ElseIf solrovikSCategoryList.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    ' This is the only archive taken from a different Define subfolder than the
                    ' others.
                    wsdlInfo = Me.m_DataFolder & "\Define\LanvoVo\WSDL\wsdl_SolrovikS.zip"
                Else
                    ' A key found in no table falls back to this archive, so every device gets
                    ' some archive path.
                    wsdlInfo = Me.m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_WelsadexPh40.zip"
                End If
                ' Only the file's presence is checked. Whether the chosen archive suits the device
                ' is decided solely by the table match above.
                If System.IO.File.Exists(wsdlInfo) Then
                    'ダウンロードに成功していたものをコピーする
                    log("GetWsdlInf", True)
                    ' A usable fallback clears any error left by the failed download, so callers
                    ' see success.
                    LastError = ESDKLIBERROR.NO_ERROR
                Else
                    'ダウンロードに失敗していたものがない場合、失敗とする
                    log("GetWsdl", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    ' When neither the download nor the bundled archive exists, the method fails
                    ' here before any extraction takes place.
                    Return False
                End If


                ' Fallback content is extracted into the host folder, which may already hold files
                ' from an earlier download.
                CZipUtility.ExtractZip(wsdlInfo, wsdlFolderPath)

            End If
            'end of 2010/2/16
            CZipUtility.CompressZip(Me.m_LogFolder)
            ' The log folder is compressed on both the download and the fallback path, and the
            ' method succeeds only once that compression returns.
            Return True
        Catch ex As Exception
            '2010/2/12 WSDLがコピーできなかった場合
            'WSDLがダウンロード、コピー共にできなかった場合は失敗
            Return False
        End Try

    End Function
    ''' <summary>
    ''' パネル設定取得
    ''' </summary>
    ''' <returns>取得結果</returns>
    Public Function GetPanelSetting() As Boolean
        ' Reads the permanent panel settings (RequestItem Panel) into PermanentSetting.Panel. The
        ' other readers below share its failure handling: a negative reply sets m_Fault and
        ' LastError GET_OPTION, a parse failure returns False quietly, and an exception is logged
        ' without setting LastError.
        Dim oResult As String = Nothing
        Dim reqData As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<RequestItem>Panel</RequestItem>" & _
                                              "</AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Try
            '2010/03/16 シーケンス作成
            myLogger.XmlLog("GetPanelSetting_In", reqData)
            ' The request name doubles as the operation passed to m_Req. X and Y start at zero for
            ' each call.
            oResult = Me.m_Req.Request("AppReqGetDevicePermanentSetting", X, Y, reqData)
            myLogger.XmlLog("GetPanelSetting_Out", oResult)
            Me.m_Response = oResult

            If CMessageUtility.IsAck(oResult, Me.m_MessageNamespace) Then
                ' The parser fills the existing Panel object in place. The OpenAPI readers that
                ' follow write into Panel.OpenapiAppSetting, so this read should come before them.
                If Not CMessageUtility.SetPanelSetting(oResult, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) Then
                    Return False
                Else
                    log("GetPanelSetting", True)
                End If
            Else
                '失敗
                m_Fault = CMessageUtility.GetFault(oResult, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                log("GetPanelSetting", False)
                ' Panel read failures report GET_OPTION, the same code used by the WSDL and
                ' OpenAPI readers, so LastError alone does not tell these steps apart.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            '失敗
            log("GetPanelSetting", False)
            ' An exception leaves LastError untouched, so it may still hold the value from an
            ' earlier step.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' OpenAPIアプリケーション設定取得　＋　アイコン情報取得　－　アプリケーション一覧
    ''' </summary>
    ''' <returns>取得結果</returns>
    Public Function GetOpenapiAppSetting_App() As Boolean
        ' Requests the application list (ApplicationList App) and stores it in OpenapiAppList.
        ' GetOpenapiAppIcon_App reads entry 0 of that list, so this must run first.
        Dim oResult As String = Nothing
        Dim reqData As String = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<ApplicationList>App</ApplicationList>" & _
                                              "</AppReqGetOpenapiAppSetting>", Me.m_AuthKey)
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Try
            '2010/03/16 シーケンス作成
            myLogger.XmlLog("GetOpenapiAppSetting_App_In", reqData)
            oResult = Me.m_Req.Request("AppReqGetOpenapiAppSetting", X, Y, reqData)
            myLogger.XmlLog("GetOpenapiAppSetting_App_Out", oResult)
            Me.m_Response = oResult

            If CMessageUtility.IsAck(oResult, Me.m_MessageNamespace) Then
                ' A parse failure returns False without logging, unlike a negative reply, which is
                ' logged.
                If Not CMessageUtility.SetOpenapiAppList(oResult, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) Then
                    Return False
                Else
                    log("GetOpenapiAppSetting_App", True)
                End If
            Else
                '失敗
                m_Fault = CMessageUtility.GetFault(oResult, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                log("GetOpenapiAppSetting_App", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            '失敗
            log("GetOpenapiAppSetting_App", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' OpenAPIアプリケーション設定取得　＋　アイコン情報取得　－　アプリケーション一覧
    ''' </summary>
    ''' <returns>取得結果</returns>
    Public Function GetOpenapiAppIcon_App() As Boolean
        ' Fetches the icon for the first application entry only, and only when that entry reports
        ' a registered icon. The icon arrives as an attachment in a temporary file that is always
        ' removed afterwards.
        Dim oResult As String = Nothing
        Dim reqData As String = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<ApplicationList>App</ApplicationList>" & _
                                              "</AppReqGetOpenapiAppIcon>", Me.m_AuthKey)
        Dim X As Integer = 0
        Dim Y As Integer = 0
        '2010/12/10 null回避
        Dim iconfile As String = String.Empty

        Try
            ' No icon means nothing to fetch, so the method succeeds without sending a request.
            ' Entry 0 must already have been loaded by GetOpenapiAppSetting_App.
            If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then
                Return True 'アイコンファイルが無い場合は、成功を返す
            End If
            ' A random number makes the temporary file name, for example Icontemp_App_123.bin
            ' under m_DataFolder. A leftover file with the same name is deleted first so the
            ' download starts clean.
            iconfile = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
            If System.IO.File.Exists(iconfile) Then
                System.IO.File.Delete(iconfile)
            End If

            'アイコン情報が存在する場合　情報を取得する

            myLogger.XmlLog("GetOpenapiAppIcon_App_In", reqData)
            ' iconfile is the attachment target that SetOpenapiIconData_App reads after an
            ' acknowledged reply.
            oResult = Me.m_Req.Request("AppReqGetOpenapiAppIcon", X, Y, reqData, iconfile, False)   '2010/03/19
            myLogger.XmlLog("GetOpenapiAppIcon_App_Out", oResult)
            Me.m_Response = oResult
            ' The same reply is logged a second time under an attachment label; the attachment
            ' itself stays in iconfile.
            myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", oResult)

            If CMessageUtility.IsAck(oResult, Me.m_MessageNamespace) Then
                ' The parser needs both the reply and the attachment file to fill the icon data of
                ' entry 0.
                If Not CMessageUtility.SetOpenapiIconData_App(oResult, Me.m_MessageNamespace, iconfile, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) Then
                    Return False
                Else
                    log("AppReqGetOpenapiAppIcon", True)
                End If
            Else
                '失敗
                m_Fault = CMessageUtility.GetFault(oResult, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                log("AppReqGetOpenapiAppIcon", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            '失敗
            log("AppReqGetOpenapiAppIcon", False)
            Return False
        Finally
            'アイコンファイルが存在している場合　削除を試みる
            '2010/12/10
            If Not iconfile Is Nothing AndAlso Not "".Equals(iconfile) Then
                If System.IO.File.Exists(iconfile) Then
                    Try
                        ' The cleanup runs on every exit, early returns included. A failed delete
                        ' is swallowed so that it cannot change the method's result or raise from
                        ' the Finally block.
                        System.IO.File.Delete(iconfile)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End Try
    End Function
    ''' <summary>
    ''' OpenAPIアプリケーショングループ一覧取得
    ''' </summary>
    ''' <returns>取得結果</returns>
    Public Function GetOpenapiAppSetting_Group() As Boolean
        ' Requests the application group list (ApplicationList Group) into OpenapiAppGroupList.
        ' GetOpenapiAppIcon_GroupList walks that list, so this must run first.
        Dim oResult As String = Nothing
        Dim reqData As String = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<ApplicationList>Group</ApplicationList>" & _
                                              "</AppReqGetOpenapiAppSetting>", Me.m_AuthKey)
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Try
            '2010/03/16 シーケンス作成
            myLogger.XmlLog("GetOpenapiAppSetting_Group", reqData)
            ' Request and reply are logged under the same label, with no _In or _Out suffix, so
            ' they are told apart only by their order in the log.
            oResult = Me.m_Req.Request("AppReqGetOpenapiAppSetting", X, Y, reqData)
            myLogger.XmlLog("GetOpenapiAppSetting_Group", oResult)
            Me.m_Response = oResult

            If CMessageUtility.IsAck(oResult, Me.m_MessageNamespace) Then
                ' A parse failure returns False without logging or setting LastError.
                If Not CMessageUtility.SetOpenapiAppGroupList(oResult, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) Then
                    Return False
                Else
                    log("GetOpenapiAppSetting_Group", True)
                End If
            Else
                '失敗
                m_Fault = CMessageUtility.GetFault(oResult, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                log("GetOpenapiAppSetting_Group", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            '失敗
            log("GetOpenapiAppSetting_Group", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' OpenAPIアプリケーショングループ一覧内のアイコン情報を取得する
    ''' </summary>
    ''' <returns>取得結果</returns>
    Public Function GetOpenapiAppIcon_GroupList() As Boolean
        ' Checks the six group slots 0 to 5. Empty slots and groups without a registered icon are
        ' skipped. The first icon read that fails stops the loop and returns False, leaving later
        ' groups unread. There is no Try here, so exceptions reach the caller.
        For i As Integer = 0 To 5
            Dim group As COpenapiAppGroup = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i)
            'アプリケーショングループが登録されていない場合、処理を行わない
            If group Is Nothing Then
                Continue For
            End If

            'アイコンファイルが無い場合、処理を行わない
            If Not group.IsIconRegistration Then
                Continue For
            End If

            ' The group's own Index is passed on, not the slot number. GetOpenapiAppIcon_Group
            ' stores the icon at Index - 1, so a group whose Index is "3" updates slot 2.
            If Not GetOpenapiAppIcon_Group(group.Index) Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' OpenAPIアプリケーショングループ内のアイコン情報を取得する
    ''' </summary>
    ''' <returns>取得結果</returns>
    Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean

        ' Fetches the icon of one application group identified by its index string, and stores it
        ' in the group-list slot at index - 1.
        Dim oResult As String = Nothing
        Dim reqData As String = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<ApplicationList>Group</ApplicationList>" & _
                                                "<OpenapiAppGroup>" & _
                                                "<Index>{1}</Index>" & _
                                                "</OpenapiAppGroup>" & _
                                              "</AppReqGetOpenapiAppIcon>", m_AuthKey, sIndex)
        Dim X As Integer = 0
        Dim Y As Integer = 0

        Dim iconfile As String = ""

        ' The conversion runs before the Try, so an index that is not a number throws to the
        ' caller instead of returning False, and no temporary file is created.
        Dim index As Integer = Convert.ToInt32(sIndex)

        Try
            'アイコン情報が存在する場合　情報を取得する
            iconfile = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
            If System.IO.File.Exists(iconfile) Then
                System.IO.File.Delete(iconfile)
            End If

            myLogger.XmlLog("GetOpenapiAppIcon_Group_In", reqData)
            oResult = Me.m_Req.Request("AppReqGetOpenapiAppIcon", X, Y, reqData, iconfile, False)
            myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", oResult)
            Me.m_Response = oResult

            If CMessageUtility.IsAck(oResult, Me.m_MessageNamespace) Then
                ' The stored index counts from 1 and the list from 0. For example, sIndex "1"
                ' writes into OpenapiAppGroupList(0).
                If Not CMessageUtility.SetOpenapiIconData_Group(oResult, Me.m_MessageNamespace, iconfile, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1)) Then
                    Return False
                Else
                    log("GetOpenapiAppIcon_Group", True)   '2010/4/8 ログを書き込むよう修正
                End If
            Else
                '失敗
                m_Fault = CMessageUtility.GetFault(oResult, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                log("GetOpenapiAppIcon_Group", False)   '2010/4/8 ログを書き込むよう修正
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            '失敗
            log("GetOpenapiAppIcon_Group", False)
            Return False
        Finally
            'アイコンファイルが存在している場合　削除を試みる
            If Not iconfile Is Nothing AndAlso Not "".Equals(iconfile) Then
                If System.IO.File.Exists(iconfile) Then
                    Try
                        ' The temporary icon file is removed on every exit, and a failed delete is
                        ' ignored so that it never changes the returned result.
                        System.IO.File.Delete(iconfile)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End Try
    End Function

End Class


End Namespace
