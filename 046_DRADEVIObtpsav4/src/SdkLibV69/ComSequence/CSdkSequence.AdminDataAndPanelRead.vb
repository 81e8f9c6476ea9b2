' Reads administrator and panel settings from a device over OpenAPI XML requests and stores each
' parsed reply in the device model under m_targetDevice.DeviceDataB02.DeviceAdminSetting. Each
' read builds a request carrying m_AuthKey, sends it through m_Req.Request, logs both sides with
' myLogger.XmlLog and keeps the raw reply in m_Response. An acknowledged reply is handed to a
' CMessageUtility setter. Any other reply stores the fault in m_Fault, calls GetOpenApiError, logs
' and sets LastError. GetAdminDataCommon chains many reads in a fixed order, and icon reads need
' the app and group setting lists filled first. GetWsdlInf caches WSDL files per host, falling
' back to a bundled zip chosen by the device's SysObjectId.
Imports System.IO
Imports System.Security.Cryptography
Imports System.IO.Path
Imports System.Windows.Forms.Form


Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utility

Imports DataConvertV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Imports DRADEVIO.bt.psa.v2.Plugin.DataObjModel
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Connection
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.User
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger

Namespace SdkLibV69.ComSequence

    ''' <summary>
    ''' シーケンス処理の基となるクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence

        '********************************************
        ' 定数・変数
        '********************************************
#Region "#Constants And Variables"

#Region "Variables"
#End Region '#Variables

#End Region

        '********************************************
        ' Protectedプロパティ定義
        '********************************************
#Region "#Protected Properties"

#Region "@FolderPath"
#End Region


#End Region '#Protected Properties

        '********************************************
        ' Publicメソッド定義
        '********************************************
#Region "#Public Methods"

        '**********************************************
        '   機能:   ワーキングデイを取得する
        '   引数:   なし
        '   戻値:   成功 True
        '           失敗 False
        '   備考:   なし
        '**********************************************
#Region "GetWorkingDaySetting"
        ''' <summary>
        ''' Makes one request per month over three calendar years, starting with the current one,
        ''' and merges every acknowledged reply into the same WorkingDaySetting object. It stops at
        ''' the first non-acknowledged reply, parse failure or exception, so the result is True only
        ''' if all 36 months were read and parsed.
        ''' </summary>
        Public Function GetWorkingDaySetting() As Boolean
            Dim sRequest As String = ""
            Dim sResponse As String
            ' Session id and sequence number start at 0 and are never changed here; the same two
            ' variables are passed to every request in the loop.
            Dim nSessionId As Integer = 0
            Dim nSeqNo As Integer = 0
            Dim nStartYear As Integer
            Dim nEndYear As Integer


            nStartYear = Me.getWorkingDayStartYear()
            ' The end year is inclusive, so a start year Y covers Y, Y+1 and Y+2, which gives 3 ×
            ' 12 = 36 requests.
            nEndYear = nStartYear + 2

            Try
                ' リストをクリア
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                ' The list is replaced with a new empty collection before any request, so months
                ' from an earlier call never remain. A failure partway through leaves only the
                ' months read so far.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New CWorkingDaySettingCollection

                For iYear As Integer = nStartYear To nEndYear

                    For iMonth As Integer = 1 To 12

                        sRequest = ""

                        ' Year and month are sent as plain integers without padding, so March is
                        ' sent as "3".
                        sRequest = String.Format("<AppReqGetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Year>{1}</Year><Month>{2}</Month></AppReqGetWorkingDaySetting>", m_AuthKey, iYear.ToString, iMonth.ToString)
                        myLogger.XmlLog("GetWorkingDaySetting_In", sRequest)
                        sResponse = m_Req.Request("AppReqGetWorkingDaySetting", nSessionId, nSeqNo, sRequest)
                        myLogger.XmlLog("GetWorkingDaySetting_Out", sResponse)

                        ' m_Response is overwritten on every pass, so after a failure it holds the
                        ' failing reply, and after success it holds the December reply of the last
                        ' year.
                        m_Response = sResponse


                        If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = True Then
                            ' 設定取得
                            If CMessageUtility.SetWorkingDaySetting(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False Then
                                ' A parse failure returns without logging and without setting
                                ' LastError, so LastError keeps whatever value it had before.
                                Return False
                            End If
                        Else

                            ' エラー内容を取得する
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            Me.GetOpenApiError()

                            Me.log("GetWorkingDaySetting", False)
                            ' エラーコードを設定する
                            Me.LastError = ESDKLIBERROR.GET_WORKINGDAY

                            Return False

                        End If

                    Next

                Next

                Me.log("GetWorkingDaySetting", True)

                Return True

            Catch ex As Exception

                ' Any exception, including one raised while the list is being reset, ends here
                ' with the same error code as a rejected reply.
                Me.log("GetWorkingDaySetting", False)
                ' エラーコードを設定する
                Me.LastError = ESDKLIBERROR.GET_WORKINGDAY

                Return False
            End Try
        End Function
#End Region


        ''' <summary>
        ''' Uses the local date at the moment of the call, so calls made on either side of New Year
        ''' request different three-year ranges.
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer
            Return Today().Year
        End Function

        ''' <summary>
        ''' Contacts no device. It only appends step names to the caller's collection and sets
        ''' m_IsReadedAdminSet. The names are written out here by hand and are not derived from the
        ''' calls made by the parameterless overload, so a change to one overload does not carry
        ''' over to the other.
        ''' </summary>
        Protected Function GetAdminDataCommon(ByRef appNameList As Specialized.StringCollection) As Boolean
            appNameList.Add("GetSupportMessage")
            appNameList.Add("GetDeviceInfoDetail_FwVersion")
            appNameList.Add("GetDeviceInfo_SupportFunction")
            appNameList.Add("GetDeviceInfo_ExtensionFunction")

            ' StringCollection does not filter duplicates, so this name and the identical one
            ' added further down both stay in the list.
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
#If hasLimsCertificationError = "True" Then
            appNameList.Add("GetDeviceInfoDetail_LimsCertificationError")
#End If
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
            ' システム接続設定を取得する
            appNameList.Add("GetDeviceInfoDetail_SystemConnection")

            ' Sets the same flag that the parameterless overload sets after a full read.
            m_IsReadedAdminSet = True
            Return True
        End Function


        ''' <summary>
        ''' Runs the device reads in a fixed order, and each read fills its own part of
        ''' m_targetDevice. The first read that returns False stops the chain. Data from earlier
        ''' steps stays in the model, and m_IsReadedAdminSet is left unchanged.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean
            ' lib_SupportMessage
            If Me.GetSupportMessage() = False Then
                Return False
            End If

            ' lib_Fw_Version
            If Me.GetDeviceInfoDetail_FwVersion() = False Then
                Return False
            End If

            ' lib_ManageInfo_SupportFunction
            If Me.GetDeviceInfo_SupportFunction() = False Then
                Return False
            End If

            ' lib_ManageInfo_Abbr_xxx
            If Me.GetAbbrConfiguration() = False Then
                Return False
            End If

            ' lib_ManageInfo_Extension
            If Me.GetDeviceInfo_ExtensionFunction() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area
            If Me.GetDevicePermanentSetting_NetworkFax() = False Then
                Return False
            End If

            ' When the flag is False, the IFax read is skipped and the chain continues; a skipped
            ' read does not count as a failure.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax = True Then
                If Me.GetDevicePermanentSetting_IFax() = False Then
                    Return False
                End If
            End If

            ' Parameter_Area_Target_Area_Colour
            If Me.GetDeviceInfo_Option() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_BasicInfo
            If Me.GetDeviceInfoDetail_MarketArea() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_Counter
            ' ※ No.0006 Modify Add  2010.01.21 start
            If Me.GetDeviceStatus() = False Then
                Return False
            End If
            ' ※ No.0006 Modify Add  2010.01.21 end

            If Me.GetCounter() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_AdminPermanentSetting
            If Me.GetAdminPermanentSetting() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_AdminPermanentSetting
            If Me.GetSystemSetting() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_AdminPermanentSetting
            If Me.GetUbiquitousPrintSetting() = False Then
                Return False
            End If

            '[Ph3.5 追加] Start
            If Me.GetDateTimeSetting() = False Then
                Return False
            End If
            '[Ph3.5 追加] End


            ' Parameter_Area_Target_Area_DevicePermanentSetting_Authentication
            If Me.GetDevicePermanentSetting_Security() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_DevicePermanentSetting_OperationAuthority
            If Me.GetOperationLevelSetting() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_OpenapiAppSetting_BoxSetting
            ' 処理変更 start
            If Me.GetBoxConfiguration() = False Then
                Return False
            End If
            ' 処理変更 end

            ' Parameter_Area_Target_Area_ConsumableList
            If Me.GetConsumableList() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_CopyConfiguration
            If Me.GetCopyConfiguration() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_DevicePartsStatus
            If Me.GetDevicePartsStatus() = False Then
                Return False
            End If

            ' 操作パネル（キーパッド音設定）
            If Me.GetPanelSetting() = False Then
                Return False
            End If

            ' OpenapiAppSetting App
            If Me.GetOpenapiAppSetting_App() = False Then
                Return False
            End If

            ' OpenapiAppSetting Group
            If Me.GetOpenapiAppSetting_Group() = False Then
                Return False
            End If

            If Me.GetOpenapiAppGroupAffiliation() = False Then
                Return False
            End If


            ' トップキー設定
            If Me.GetPanelTopMenu() = False Then
                Return False
            End If

            If Me.GetOpenapiApplicationEntryList() = False Then
                Return False
            End If

            If Me.GetStorageInf() = False Then
                Return False
            End If

            '[Ph3.5 追加] Start
            If Me.GetDevicePermanentSetting_Tsi() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_DevicePermanentSetting_ReferLicence
            If Me.GetDevicePermanentSetting_ReferLicence() = False Then
                Return False
            End If
            '[Ph3.5 追加] End

            If Me.GetDevicePermanentSetting_AuthDevice() = False Then
                Return False
            End If

            ' Parameter_Area_Target_Area_DevicePermanentSetting_Fax
            If Me.GetDevicePermanentSetting_Fax() = False Then
                Return False
            End If

            If Me.GetDevicePermanentSetting_CommonPaperHandling() = False Then
                Return False
            End If

            ' The flag is reached only after every step above has returned True.
            m_IsReadedAdminSet = True
            Return True
        End Function

        ''' <summary>
        '''WSDLを取得する.
        ''' </summary>
        Protected Function GetWsdlInf() As Boolean
            Dim ret As Boolean
            Dim nSessionId As Integer
            Dim nSeqNo As Integer
            ' The request asks for WSDL of Type All for the Major and Minor values of
            ' m_OapVersion. The cast throws if m_OapVersion is not that Version type, and because
            ' this line is outside the Try, the exception reaches the caller.
            Dim sRequest As String = String.Format("<AppReqGetWsdl><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><Type>All</Type></AppReqGetWsdl>", m_AuthKey, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor)
            Dim szResponse As String
            Dim szWsdlPath As String
            nSessionId = 0
            nSeqNo = 0
            szWsdlPath = ""

            Dim ipAdd As String = m_DeviceManagementInfo.HostAddress

            ' Colons in the host address become underscores so that the address can serve as a
            ' folder name. For example, "fe80::1" becomes "fe80__1".
            If ipAdd.IndexOf(":") > -1 Then
                ipAdd = Replace(ipAdd, ":", "_")
            End If
            ' default
            ret = True

            Try

                ' The cache layout is WsdlCacheFolderPath\<host>\WSDL.zip, and the zip is
                ' extracted into that same host folder.
                szWsdlPath = Me.WsdlCacheFolderPath & "\" & ipAdd
                ' キャッシュフォルダーが存在しない場合は作成する
                If System.IO.Directory.Exists(WsdlCacheFolderPath) = False Then
                    System.IO.Directory.CreateDirectory(WsdlCacheFolderPath)
                End If
                If System.IO.Directory.Exists(szWsdlPath) = False Then
                    System.IO.Directory.CreateDirectory(szWsdlPath)
                End If


                ' 取得先ファイル及び保存先パスをセット

                Dim wsdlZipPath As String

                wsdlZipPath = szWsdlPath & "\WSDL.zip"

                ' WSDL情報取得要求送信
                myLogger.XmlLog("GetWsdlInf_In", sRequest)
                ' The extra path argument names where the reply's attachment is expected. The
                ' file's existence at that path is what decides below whether the device supplied
                ' a zip.
                szResponse = m_Req.Request("AppReqGetWsdl", nSessionId, nSeqNo, sRequest, wsdlZipPath, False)
                myLogger.XmlLog("GetWsdlInf_Out", szResponse)

                m_Response = szResponse

                ' WSDL情報取得応答を受信し、ZIPファイルが存在する場合は解凍する
                If CMessageUtility.IsAck(szResponse, m_MessageNamespace) = True Then
                    ' ZIPファイルが存在する場合は解凍、存在しない場合は終了
                    If System.IO.File.Exists(wsdlZipPath) = True Then

                        ' ZIPファイルの解凍
                        CZipUtility.ExtractZip(wsdlZipPath, szWsdlPath)

                        Me.log("GetWsdlInf", True)

                    Else
                        ret = False
                    End If
                Else
                    ' エラー内容を取得する

                    m_Fault = CMessageUtility.GetFault(szResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetWsdl", False)
                    ' エラーコードを設定する
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    ret = False
                End If

                ' シンボリック機名を読み込む
                If ret = False Then
                    Dim al As ArrayList
                    Dim cuolmo As ArrayList
                    Dim TypeL As ArrayList
                    Dim al2ndPG As ArrayList
                    Dim alVNSMLK As ArrayList
                    Dim alZEUSSBK As ArrayList

                    Dim DefaultArray As ArrayList = New ArrayList
                    cuolmo = New ArrayList
                    al = New ArrayList
                    TypeL = New ArrayList
                    alZEUSSBK = New ArrayList
                    alVNSMLK = New ArrayList
                    al2ndPG = New ArrayList

                    ' Contains on an ArrayList is a linear scan, so the Sort calls below do not
                    ' change which table matches.
                    DefaultArray.AddRange(ZuesS1stSysOIDTable)
                    cuolmo.AddRange(Welsadex2ndSysOIDTable)

                    al.AddRange(HeliosL1stSysOIDTable)
                    TypeL.AddRange(MinervaDRAVATRO1stSysOIDTable)


                    al2ndPG.AddRange(ZeusSZX01stSysOIDTable)
                    alZEUSSBK.AddRange(ZeusDRAVATRO1stSysOIDTable)
                    alVNSMLK.AddRange(LorrelorRENNEVO1stSysOIDTable)

                    DefaultArray.Sort()
                    cuolmo.Sort()
                    al.Sort()
                    al2ndPG.Sort()
                    alZEUSSBK.Sort()
                    alVNSMLK.Sort()


                    ' The last two characters of SysObjectId are dropped before matching. An id of
                    ' length n is compared using its first n − 2 characters, and an id shorter
                    ' than two characters makes Substring throw, which the Catch turns into False.
                    If alVNSMLK.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
                        wsdlZipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_LorrelorRENNEVOPh40.zip"

                    ElseIf alZEUSSBK.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
                        wsdlZipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusDRAVATROPh40.zip"

                    ElseIf al2ndPG.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
                        wsdlZipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSZX0Ph40.zip"

                    ElseIf TypeL.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
                        wsdlZipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_MnvDRAVATROPh40.zip"

                    ElseIf al.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
                        wsdlZipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_GarladorLPh40.zip"

                    ElseIf DefaultArray.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
                        wsdlZipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSPh40.zip"

                    Else
                        wsdlZipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_WelsadexPh40.zip"
                    End If
                    ' When the bundled zip exists, LastError is reset to NO_ERROR. This overwrites
                    ' the GET_OPTION code set by a rejected reply above, so the caller sees
                    ' success.
                    If System.IO.File.Exists(wsdlZipPath) = True Then
                        Me.log("GetWsdlInf", True)
                        Me.LastError = ESDKLIBERROR.NO_ERROR
                    Else
                        Me.log("GetWsdl", False)
                        ' エラーコードを設定する
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False

                    End If

                    ' ZIPファイルの解凍
                    CZipUtility.ExtractZip(wsdlZipPath, szWsdlPath)

                End If

                ' The log folder is compressed on every path that reaches success, whether the
                ' WSDL came from the device or from the bundled zip.
                CZipUtility.CompressZip(m_LogFolder)
                Return True

            Catch ex As Exception
                ' An exception returns False without logging and without setting LastError.
                Return False
            End Try

        End Function

        '****************************************
        ' 構成情報関連メソッド
        '****************************************
#Region "#Config Dump Methods"

        '**********************************************
        '   機能:   キーパッド音設定を取得する
        '   引数:   なし
        '   戻値:   成功 True
        '           失敗 False
        '   備考:   なし
        '**********************************************
#Region "GetPanelSetting"
        ''' <summary>
        ''' Sends a single permanent-setting request for the Panel item and parses the reply into
        ''' PermanentSetting.Panel. A rejected reply sets GET_OPTION. An exception or a parse
        ''' failure returns False without changing LastError.
        ''' </summary>
        Public Function GetPanelSetting() As Boolean
            Dim nSessionId As Integer
            Dim nSeqNo As Integer
            Dim sRequest As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Panel</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim sResponse As String
            nSessionId = 0
            nSeqNo = 0

            Try
                ' キーパッド音設定取得要求
                myLogger.XmlLog("GetPanelSetting_In", sRequest)
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", nSessionId, nSeqNo, sRequest)
                myLogger.XmlLog("GetPanelSetting_Out", sResponse)

                m_Response = sResponse


                ' キーパッド音設定取得応答を受信
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = True Then
                    ' 設定取得
                    If CMessageUtility.SetPanelSetting(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False Then
                        Return False
                    End If

                    Me.log("GetPanelSetting", True)

                Else
                    ' エラー内容を取得する
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetPanelSetting", False)
                    ' エラーコードを設定する
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("GetPanelSetting", False)
                Return False
            End Try

        End Function
#End Region

        '**********************************************
        '   機能:   OpenAPIアプリケーション設定（一般）を取得する
        '   引数:   なし
        '   戻値:   成功 True
        '           失敗 False
        '   備考:   なし
        '**********************************************
#Region "GetOpenapiAppSetting_App"
        ''' <summary>
        ''' Fills Panel.OpenapiAppSetting.OpenapiAppList. GetOpenapiAppIcon_App reads element 0 of
        ''' this list, so this method must run before it.
        ''' </summary>
        Public Function GetOpenapiAppSetting_App() As Boolean
            Dim nSessionId As Integer
            Dim nSeqNo As Integer
            Dim sRequest As String = String.Format("<AppReqGetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>App</ApplicationList></AppReqGetOpenapiAppSetting>", m_AuthKey)
            Dim sResponse As String
            nSessionId = 0
            nSeqNo = 0

            Try
                ' OpenAPIアプリケーション設定（一般）取得要求
                myLogger.XmlLog("GetOpenapiAppSetting_App_In", sRequest)
                sResponse = m_Req.Request("AppReqGetOpenapiAppSetting", nSessionId, nSeqNo, sRequest)
                myLogger.XmlLog("GetOpenapiAppSetting_App_Out", sResponse)

                m_Response = sResponse


                ' OpenAPIアプリケーション設定（一般）取得応答を受信
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = True Then
                    ' 設定取得
                    If CMessageUtility.SetOpenapiAppList(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) = False Then
                        Return False
                    End If

                    Me.log("GetOpenapiAppSetting_App", True)

                Else
                    ' エラー内容を取得する
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetOpenapiAppSetting_App", False)
                    ' エラーコードを設定する
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("GetOpenapiAppSetting_App", False)
                Return False
            End Try

        End Function
#End Region

        '**********************************************
        '   機能:   OpenAPIアプリケーション用アイコン（一般）を取得する
        '   引数:   なし
        '   戻値:   成功 True
        '           失敗 False
        '   備考:   なし
        '**********************************************
#Region "GetOpenapiAppIcon_App"
        ''' <summary>
        ''' Fetches the icon attachment for entry 0 of OpenapiAppList into a temporary file and
        ''' passes the file to SetOpenapiIconData_App. When that entry has no registered icon, it
        ''' returns True without sending anything.
        ''' </summary>
        Public Function GetOpenapiAppIcon_App() As Boolean
            Dim nSessionId As Integer
            Dim nSeqNo As Integer
            Dim sRequest As String = String.Format("<AppReqGetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>App</ApplicationList></AppReqGetOpenapiAppIcon>", m_AuthKey)
            Dim sResponse As String
            Dim strFilePath As String
            nSessionId = 0
            nSeqNo = 0

            strFilePath = String.Empty
            Try
                ' OpenAPIアプリケーション（一般）のアイコン登録が無ければ true を返す
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                    Return True
                End If
                ' 一時退避用ファイルパス作成
                strFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                ' A leftover file with the same name is removed first, so the reply's attachment
                ' is not mixed with stale data.
                If System.IO.File.Exists(strFilePath) = True Then
                    System.IO.File.Delete(strFilePath)
                End If
                ' OpenAPIアプリケーション用アイコン（一般）取得要求
                myLogger.XmlLog("GetOpenapiAppIcon_App_In", sRequest)
                sResponse = m_Req.Request("AppReqGetOpenapiAppIcon", nSessionId, nSeqNo, sRequest, strFilePath, False)
                myLogger.XmlLog("GetOpenapiAppIcon_App_Out", sResponse)

                m_Response = sResponse

                ' 添付ファイルログを出力
                myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", sResponse)


                ' OpenAPIアプリケーション用アイコン（一般）取得応答を受信
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = True Then
                    ' 設定取得
                    If CMessageUtility.SetOpenapiIconData_App(sResponse, m_MessageNamespace, strFilePath, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) = False Then
                        Return False
                    End If

                    Me.log("AppReqGetOpenapiAppIcon", True)

                Else
                    ' エラー内容を取得する
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("AppReqGetOpenapiAppIcon", False)
                    ' エラーコードを設定する
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("AppReqGetOpenapiAppIcon", False)
                Return False
            Finally
                ' The Finally block deletes the temporary file on every path, including success,
                ' failure and exception. Errors from the delete are swallowed so that they cannot
                ' replace the method's result.
                If strFilePath IsNot Nothing AndAlso "" <> strFilePath AndAlso File.Exists(strFilePath) = True Then
                    Try
                        System.IO.File.Delete(strFilePath)
                    Catch ex As Exception

                    End Try
                End If
            End Try

        End Function
#End Region

        '**********************************************
        '   機能:   OpenAPIアプリケーション設定（アプリケーショングループ）を取得する
        '   引数:   なし
        '   戻値:   成功 True
        '           失敗 False
        '   備考:   なし
        '**********************************************
#Region "GetOpenapiAppSetting_Group"
        ''' <summary>
        ''' Fills Panel.OpenapiAppSetting.OpenapiAppGroupList. GetOpenapiAppIcon_GroupList walks the
        ''' slots of this list, so this method must run first.
        ''' </summary>
        Public Function GetOpenapiAppSetting_Group() As Boolean
            Dim nSessionId As Integer
            Dim nSeqNo As Integer
            Dim sRequest As String = String.Format("<AppReqGetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>Group</ApplicationList></AppReqGetOpenapiAppSetting>", m_AuthKey)
            Dim sResponse As String
            nSessionId = 0
            nSeqNo = 0

            Try
                ' OpenAPIアプリケーション設定（アプリケーショングループ）取得要求
                myLogger.XmlLog("GetOpenapiAppSetting_Group", sRequest)
                sResponse = m_Req.Request("AppReqGetOpenapiAppSetting", nSessionId, nSeqNo, sRequest)
                myLogger.XmlLog("GetOpenapiAppSetting_Group", sResponse)

                m_Response = sResponse


                ' OpenAPIアプリケーション設定（アプリケーショングループ）取得応答を受信
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = True Then
                    ' 設定取得
                    If CMessageUtility.SetOpenapiAppGroupList(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) = False Then
                        Return False
                    End If

                    Me.log("GetOpenapiAppSetting_Group", True)

                Else
                    ' エラー内容を取得する
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetOpenapiAppSetting_Group", False)
                    ' エラーコードを設定する
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("GetOpenapiAppSetting_Group", False)
                Return False
            End Try

        End Function
#End Region

        '**********************************************
        '   機能:   OpenAPIアプリケーション用アイコン（アプリケーショングループ）を取得する
        '   引数:   なし
        '   戻値:   成功 True
        '           失敗 False
        '   備考:   なし
        '**********************************************
#Region "GetOpenapiAppIcon_GroupList"
        Public Function GetOpenapiAppIcon_GroupList() As Boolean

            Dim targetGroup As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
            ' Visits exactly six slots, 0 to 5. There is no Try in this method, so a list with
            ' fewer slots, or any exception raised here, reaches the caller instead of returning
            ' False.
            For i As Integer = 0 To 5
                targetGroup = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i)
                ' Empty slots and groups without a registered icon are skipped. The first icon
                ' fetch that fails ends the loop with False.
                If targetGroup IsNot Nothing Then
                    If targetGroup.IsIconRegistration = True Then
                        ' The group's Index string is passed on, and GetOpenapiAppIcon_Group
                        ' stores the result at slot Index − 1. The loop position is therefore not
                        ' used, and the two agree only when each group's Index is one more than
                        ' its slot.
                        If Me.GetOpenapiAppIcon_Group(targetGroup.Index) = False Then
                            Return False
                        End If
                    End If
                End If
            Next

            Return True
        End Function

        Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            Dim nSessionId As Integer
            Dim nSeqNo As Integer
            ' sIndex is inserted into the XML unchanged, so it must already be the number the
            ' device expects.
            Dim sRequest As String = String.Format("<AppReqGetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{1}</Index></OpenapiAppGroup></AppReqGetOpenapiAppIcon>", m_AuthKey, sIndex)
            Dim sResponse As String
            Dim nIndex As Integer
            Dim strFilePath As String
            nSessionId = 0
            nSeqNo = 0

            strFilePath = ""
            ' This conversion runs outside the Try, so a non-numeric sIndex throws to the caller.
            ' A Nothing value converts to 0, which later gives slot −1, and that throws inside the
            ' Try and returns False.
            nIndex = Convert.ToInt32(sIndex)

            Try
                ' 一時退避用ファイルパス作成
                strFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                If System.IO.File.Exists(strFilePath) = True Then
                    System.IO.File.Delete(strFilePath)
                End If

                ' OpenAPIアプリケーション用アイコン（アプリケーショングループ）取得要求
                myLogger.XmlLog("GetOpenapiAppIcon_Group_In", sRequest)
                sResponse = m_Req.Request("AppReqGetOpenapiAppIcon", nSessionId, nSeqNo, sRequest, strFilePath, False)
                myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", sResponse)

                m_Response = sResponse


                ' OpenAPIアプリケーション用アイコン（アプリケーショングループ）取得応答を受信
                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = True Then
                    ' 設定取得
                    If CMessageUtility.SetOpenapiIconData_Group(sResponse, m_MessageNamespace, strFilePath, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(nIndex - 1)) = False Then
                        Return False
                    End If

                    Me.log("GetOpenapiAppIcon_Group", True)

                Else
                    ' エラー内容を取得する
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetOpenapiAppIcon_Group", False)
                    ' エラーコードを設定する
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("GetOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' The temporary file is removed on every exit path, and any delete error is
                ' ignored, as in the App icon read.
                If strFilePath IsNot Nothing AndAlso "" <> strFilePath AndAlso File.Exists(strFilePath) = True Then
                    Try
                        System.IO.File.Delete(strFilePath)
                    Catch ex As Exception

                    End Try
                End If
            End Try
        End Function

#End Region

#End Region '#Config Dump Methods

#End Region '#Public Methods


    End Class

End Namespace
