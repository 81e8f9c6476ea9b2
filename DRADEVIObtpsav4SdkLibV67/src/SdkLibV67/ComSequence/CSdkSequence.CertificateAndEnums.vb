' Drives XML request/response exchanges with a target device through m_Req.Request and copies the
' replies into the shared m_targetDevice data objects. Almost every method follows the same steps:
' build the request XML carrying m_AuthKey (and m_LockKey for writes), log it, send it, store the
' raw reply in m_Response, then test it with IsAck. An acknowledged reply is parsed into
' DeviceDataB02 or AdminDeviceInfo. Other replies are turned into m_Fault and converted by
' GetOpenApiError before the method returns False. The Android panel and TCP/IP write paths read
' their values from m_targetDevice.DeviceData, and box package uploads share the m_FileID counter
' and the m_HashTableFileID table. The remaining members compare before/after snapshots, rewrite
' one card type value, and define the network-kind, error, audit-log and box-delete enums plus the
' progress delegates.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Data
Imports System.Windows.Forms
Imports System.Collections.Specialized
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility.Message


Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

        'Callback Port

        'Target Device

        'Admin Information

        'DeviceData(Before)

        'DeviceData(After)

        'Application Request

        'Send Response

        'AuthKey

        'LockKey

        'OpenAPI Version

        'Message NameSpace

        'Fault


        'Logger

        '------ Add[PasswordPolicy]start - redmine #11185 -------------------------
        'Current Device Supported API List

        '------ Add[PasswordPolicy]end   - redmine #11185 -------------------------

        'IP Address

        'ProductName

        'Random

#End Region

        ''' <summary>
        ''' With Package for updating user-private boxes
        ''' (For update user-private boxes only.)
        ''' </summary>
        ''' <param name="_UserBoxList">userbox list</param>
        ''' <param name="_BoxNameToUserName">If true, rename box name and box owner. (PSA project only.)</param>
        ''' <returns>Success:true Failure:false</returns>
        ''' <remarks></remarks>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CUserBoxList, _
                                                      ByVal _BoxNameToUserName As Boolean) As Boolean

            'Box information support check
            If Not Me.isSupportBox() Then Return True

            'userbox data is none
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then Return True

            'For rename box name and box owner.
            If (_BoxNameToUserName) Then

                'Box name = user name
                For Each boxinfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo In _UserBoxList
                    ' Each box's Name is overwritten in place with the value GetBoxNameToUserName
                    ' derives from the creator's user name, before the same list is written into
                    ' the package below.
                    boxinfo.Name = Me.GetBoxNameToUserName(boxinfo.CreateInf.UserName)
                Next

            Else

                'Box name = box id
                For Each boxinfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo In _UserBoxList
                    ' Otherwise the box ID is copied into Name, so every box in the package
                    ' carries a name; for example, a box whose ID is 12 is sent named 12.
                    boxinfo.Name = boxinfo.BoxID
                Next

            End If


            '///////////////////////////////////////////////////////////////////////////////////////////
            'define Local variable declaration
            Dim responseFlag As Integer = 0
            ' Passed to Request as the dialog timeout argument; this upload uses 1000, while the
            ' other requests in this class pass 0.
            Dim showDialogTimeoutValue As Integer = 1000
            Dim retryIntervalTimeoutValue As Integer = 0
            Dim maxRetryCount As Integer = 0
            ' Handed to Request together with the attachment path; the success decision below
            ' comes from IsAck on the reply, not from this flag.
            Dim Result As Boolean = True

            ' The request body is an object filled field by field and XML-serialized with the
            ' class's message namespace, instead of being concatenated as a string like the other
            ' requests here.
            Dim Message As CAppReqSetPackageData = New CAppReqSetPackageData

            ' Temporary package file path built from the given prefix; the Finally block deletes
            ' it on every exit path whenever it exists.
            Dim attachFile As String = Me.getAttachFileName("tmppkgbd0")

            ' MakeUserBoxPackageData fills this table while it writes the package, and after the
            ' send the table is kept in m_HashTableFileID under this upload's file ID.
            Dim UserBoxMsg As System.Collections.Hashtable = New System.Collections.Hashtable()
            ' Per-upload table holding UserBoxMsg under the key CreateUserBoxMsg; one such table
            ' is stored for each file ID.
            Dim CurrentFileIDHash As System.Collections.Hashtable = New System.Collections.Hashtable()

            ' Any exception from serializing, packaging or sending ends the method with False, and
            ' m_Fault is not updated in that case.
            Try

                '（２）Send AppReqSetPackageData with attachment file.


                'set information
                Message.OperatorInfo.AuthKey = Me.m_AuthKey
                ' Write requests carry the lock key in addition to the auth key; the read requests
                ' in this class send only the auth key.
                Message.LockKey = Me.m_LockKey
                Message.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox    'not use
                ' Reporting is switched on with this host's m_MyAddress and m_CurrentCallbackPort,
                ' so both must hold current values before this method runs.
                Message.ReportInfo.Enable = CReportInfo.EnableEnum.On
                Message.ReportInfo.Address = Me.m_MyAddress
                Message.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                Message.Operation = CAppReqSetPackageData.OperationEnum.Add
                Message.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                Message.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                'get new file id
                Me.m_FileID = Me.m_FileID + 1
                ' m_FileID is a shared counter that is incremented before use, so consecutive
                ' uploads get IDs such as 5 and then 6. The same value keys m_HashTableFileID
                ' below, so the increment and that entry belong together.
                Message.FileID = Me.m_FileID

                'generate Message
                Dim strMessage As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(Message, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'Make AttachmentFile
                Utility.CMessageUtility.MakeUserBoxPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFile, _UserBoxList, UserBoxMsg)

                ' The request is logged before sending and the reply after it, which gives an
                ' _In/_Out pair per exchange under this method's name.
                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", strMessage)

                'send message
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", responseFlag, showDialogTimeoutValue, strMessage, attachFile, Result)

                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", response)
                ' m_Response keeps the raw reply of the most recent exchange; every request method
                ' in this class overwrites it, whether the reply is positive or not.
                Me.m_Response = response

                ' Hashtable.Add throws on a duplicate key, but this table is created fresh for
                ' each call, so its single key cannot collide.
                CurrentFileIDHash.Add("CreateUserBoxMsg", UserBoxMsg)
                ' Item assignment replaces any entry already stored for the same file ID instead
                ' of throwing. It also runs before the ack check, so a rejected upload still
                ' leaves an entry.
                Me.m_HashTableFileID.Item(Me.m_FileID) = CurrentFileIDHash

                'Debug log attach file
                Me.myLogger.log(attachFile, "CreateUserPrivateBoxByPackage_AttachmentFile", "")


                '（３）Receive AppResSetPackageData.
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                    ' Both success and failure are logged with the localized UserBox resource text
                    ' as the detail.
                    Me.log("SetPackageData", True, Me.GetMessageResource("UserBox"))

                Else

                    'Error
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                    'Convert Fault Information to Error
                    GetOpenApiError()

                    Me.log("SetPackageData", False, Me.GetMessageResource("UserBox"))

                    ' The fault has already been captured and translated at this point, so a
                    ' caller that sees False can read the error details afterwards.
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are reported only as False, and m_Fault keeps whatever value an
                ' earlier call left in it.
                Return False
            Finally

                ' Runs on every exit path, including the early Return False, so the package file
                ' is removed both after a successful send and after a failure.
                If System.IO.File.Exists(attachFile) Then
                    System.IO.File.Delete(attachFile)
                End If

            End Try

        End Function

        ''' <summary>
        ''' Get for Device Info detail information.
        ''' </summary>
        ''' <returns>
        ''' True:Success
        ''' False:Fail
        ''' </returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean
            Dim strMessage As String
            ' The request is built by plain concatenation, with m_AuthKey inserted as is between
            ' the AuthKey tags; RequestItem Fax limits the reply to fax details.
            strMessage = "<AppReqGetDeviceInfoDetail>" + _
                            "<RequestItem>Fax</RequestItem>" + _
                            "<OperatorInfo>" + _
                                "<AuthKey>" + Me.m_AuthKey + "</AuthKey>" + _
                                "</OperatorInfo>" + _
                            "</AppReqGetDeviceInfoDetail>"

            ' Both flags stay 0, the values the plain read requests in this class pass to Request.
            Dim responseFlag As Integer = 0
            Dim showDialogTimeoutValue As Integer = 0

            Try
                'Debug log
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", strMessage)

                'Send AppReqGetDeviceInfoDetail without attachment file.
                Dim response As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", responseFlag, showDialogTimeoutValue, strMessage)

                'Debug log
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", response)

                'set Device Info
                Me.m_Response = response

                ' An acknowledged reply is parsed into the fax settings held under DeviceDataB02.
                If Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                    ' If parsing fails, the method returns False without setting m_Fault, so a
                    ' stale fault from an earlier call may still be present.
                    If Not Utility.CMessageUtility.SetDeviceFaxSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) Then
                        Return False
                    End If

                Else

                    'receiving [AppReqGetDeviceInfoDetail]
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                    'Convert Fault Information to Error
                    GetOpenApiError()

                    Return False

                End If

                Return True

            Catch ex As Exception

                ' Exceptions, including a missing branch of DeviceDataB02 during parsing, become
                ' False with no log entry.
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Get for panel pattern setting.
        ''' </summary>
        ''' <returns>
        ''' True:Success
        ''' False:Fail
        ''' </returns>
        ''' <remarks></remarks>
        Public Function GetPanelPatternSetting() As Boolean
            Dim strMessage As String
            ' Same shape as the fax request, but without a RequestItem element.
            strMessage = "<AppReqGetPanelPatternSetting>" + _
                            "<OperatorInfo>" + _
                                "<AuthKey>" + Me.m_AuthKey + "</AuthKey>" + _
                                "</OperatorInfo>" + _
                            "</AppReqGetPanelPatternSetting>"

            Dim responseFlag As Integer = 0
            Dim showDialogTimeoutValue As Integer = 0

            Try
                'Debug log
                Me.myLogger.XmlLog("GetPanelPatternSetting_In", strMessage)

                'Send AppReqGetPanelPatternSetting without attachment file.
                Dim response As String = Me.m_Req.Request("AppReqGetPanelPatternSetting", responseFlag, showDialogTimeoutValue, strMessage)

                'Debug log
                Me.myLogger.XmlLog("GetPanelPatternSetting_Out", response)

                'set Device Info
                Me.m_Response = response

                If Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                    ' Unlike the fax method, the result of SetPanelPatternSetting is not checked,
                    ' so an acknowledged reply always leads to True.
                    CMessageUtility.SetPanelPatternSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)

                Else
                    'Error
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                    'Convert Fault Information to Error
                    GetOpenApiError()

                    Return False

                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

#Region "Modifiled check method"

        ''' <summary>
        ''' compare PrintEasyAuthentication before update with after update 
        ''' </summary>
        ''' <returns>True=modifiled</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean
            ' Both snapshots must be loaded; if Authentication or AuthSetting is missing in either
            ' one, the property chain throws.
            Dim boforeActivationData As DataObjectV67.Device.UserAuth.Parameter.CPrintEasyAuthentication = Me.m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Dim afterActivationData As DataObjectV67.Device.UserAuth.Parameter.CPrintEasyAuthentication = Me.m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication

            ' The result depends entirely on CPrintEasyAuthentication.Equals; True means the
            ' before and after values differ. A before value of Nothing throws here.
            Return Not boforeActivationData.Equals(afterActivationData)
        End Function

        ''' <summary>
        ''' compare AuthDataSearch before update with after update 
        ''' </summary>
        ''' <returns>True=modifiled</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedAuthDataSearch() As Boolean
            Dim boforeActivationData As DataObjectV67.Device.UserAuth.Parameter.CAuthDataSearch = Me.m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            Dim afterActivationData As DataObjectV67.Device.UserAuth.Parameter.CAuthDataSearch = Me.m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch

            ' Same comparison for the auth data search setting; it relies on
            ' CAuthDataSearch.Equals and throws if the before value is Nothing.
            Return Not boforeActivationData.Equals(afterActivationData)
        End Function

        ''' <summary>
        ''' compare AndroidPanel before update with after update 
        ''' </summary>
        ''' <returns>True=modifiled</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedAndroidPanel() As Boolean
            Dim boforeActivationData As DataObjectV67.Device.AdminSetting.Network.CAndroidPanel = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            Dim afterActivationData As DataObjectV67.Device.AdminSetting.Network.CAndroidPanel = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            ' Same comparison for the Android panel setting under NetworkSetting; it relies on
            ' CAndroidPanel.Equals.
            Return Not boforeActivationData.Equals(afterActivationData)
        End Function

#End Region

        ''' <summary>
        ''' Fetches the device's encrypted config file, decrypts it with the admin password and
        ''' copies its attributes into the card-auth settings, but only for devices whose
        ''' DeviceAuthMethod is CardAuth. A fault reply, a failed decryption, a missing plugin and
        ''' any exception inside the inner Try all return True. Only an exception in the outer Try
        ''' falls through to the function's default False.
        ''' </summary>
        Public Function GetConfigFile() As Boolean
            Dim result As Boolean

            Dim responseFlag As Integer
            Dim showDialogTimeoutValue As Integer

            ' Stays empty until the temporary path is built, so the Finally block can tell whether
            ' there is a file to delete.
            Dim localFilePath As String = ""
            Dim comPasEncPublicKeyValue As String
            Dim strMessage As String
            Dim responseMessage As String
            Dim isModifiedComPasEncFlag As Boolean

            '#685　ConfigFileの取得先フォルダ変更
            Dim configFileFolder As String
            ' With a local application data folder of <LocalAppData>, the base becomes
            ' <LocalAppData>\DRADEVIO\PSDA.
            configFileFolder = System.IO.Path.DirectorySeparatorChar + "DRADEVIO" + System.IO.Path.DirectorySeparatorChar + "PSDA"
            Dim LocalAppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + configFileFolder

            'Public Key in the encrypted
            responseFlag = 0
            showDialogTimeoutValue = 0
            comPasEncPublicKeyValue = "0"
            isModifiedComPasEncFlag = False

            Try

                ' Return True if ConfigFile is not required for target device.
                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    ' Any other auth method needs no config file, so the call succeeds without
                    ' contacting the device.
                    Return True
                End If

                'デバイスからコンフィグファイル取得
                Dim sKind As Integer = 0

                ' A number from m_rnd makes the file name differ per call, for example
                ' Systemdata\data\configtemp_123456.bin under the PSDA base folder. The combined
                ' path is used as the format string.
                localFilePath = String.Format(LocalAppDataPath + "\Systemdata\data" + "\configtemp_{0}.bin", m_rnd.Next)

                ' A leftover file with the same name is removed first, so the bytes read later can
                ' only come from this download.
                If System.IO.File.Exists(localFilePath) Then
                    System.IO.File.Delete(localFilePath)
                End If

                strMessage = String.Format("<AppReqGetConfigFile>" + _
                                "<OperatorInfo>" + _
                                "<AuthKey>{0}</AuthKey>" + _
                                "</OperatorInfo>" + _
                                "</AppReqGetConfigFile>", m_AuthKey)


                'Debug log
                Me.myLogger.XmlLog("GetConfigFile_In", strMessage)

                ' The reply's attachment is expected at localFilePath, and it is read from there
                ' after an acknowledged reply.
                responseMessage = m_Req.Request("AppReqGetConfigFile", responseFlag, showDialogTimeoutValue, strMessage, localFilePath, isModifiedComPasEncFlag)

                Me.m_Response = responseMessage

                'Debug log
                Me.myLogger.XmlLog("GetConfigFile_Out", responseMessage)

                'Attachment file log
                Me.myLogger.log(localFilePath, "GetConfigFile_AttachmentFile", "")

                If Utility.CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then

                    ' The acknowledgement is logged as success before decryption, so a later
                    ' decryption failure still appears as a successful GetConfigFile in the log.
                    Me.log("GetConfigFile", True)

                    Try
                        'ファイルを読み込み
                        Dim fileData As Byte()
                        ' If no file was written, ReadAllBytes throws, and the empty inner Catch
                        ' then leads to the SKIP label and Return True.
                        fileData = System.IO.File.ReadAllBytes(localFilePath)

                        Dim configData As Byte() = Nothing
                        Dim cry As New DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController
                        ' Decryption uses the admin password from m_DeviceManagementInfo, and
                        ' configData receives the plain config bytes through the third argument.
                        Dim ret As Boolean = cry.DecryptoAndCheckMfpConfigFile(fileData, Me.m_DeviceManagementInfo.AdminInfo.Password, configData)
                        If Not ret Then
                            ' A failed decryption or check returns True and leaves the card-auth
                            ' attributes as they were; the temporary file is still deleted by the
                            ' outer Finally.
                            Return True
                        End If

                        'コンフィグ文字列を設定
                        Utility.CMessageUtility.SetConfigString(configData, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                        'PluginがAuth機器に適用可能かを確認する
                        'Continue after the [AuthDevicePlugin] is not compatible with the auth device config file.
                        Dim authDevicePlugin As DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDevicePlugin = Nothing
                        ' The plugin is looked up from the decrypted config with False as the
                        ' first argument; Nothing means no plugin fits this config.
                        authDevicePlugin = DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, configData)

                        If authDevicePlugin IsNot Nothing Then

                            'AnalyzeConfig戻り結果をPluginのConfig属性に設定
                            Dim attributes As Dictionary(Of String, String) = authDevicePlugin.AnalyzeConfigData(configData)
                            ' The plugin's key/value pairs are written onto the same
                            ' CardAuthAttributeSetting that SetConfigString has just filled, so
                            ' values present in both are taken from the plugin.
                            Utility.CMessageUtility.SetConfigToCardAuthAttributeSetting(attributes, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                            ' Jumps out of the inner Try to the shared Return True; leaving the
                            ' Try this way still runs the outer Finally that deletes the temporary
                            ' file.
                            GoTo SKIP

                        Else
                            ' No plugin is not treated as an error: the config string set above
                            ' stays, and the call reports success.
                            Return True
                        End If

                    Catch ex As System.Exception

                    End Try

SKIP:
                    ' Reached after a plugin has been applied or after any exception in the inner
                    ' Try; both cases end with True.
                    Return True

                Else
                    Me.log("GetConfigFile", False)
                    'Error
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)

                    'Convert Fault Information to Error
                    Me.GetOpenApiError()

                    ' A fault reply is logged and converted into an error, yet the method still
                    ' returns True, so callers must check the error state rather than the result
                    ' to notice it.
                    Return True
                End If

            Catch ex As System.Exception

            Finally

                ' The IsNullOrEmpty guard matters because the early return for devices that are
                ' not CardAuth leaves localFilePath empty.
                If Not String.IsNullOrEmpty(localFilePath) AndAlso System.IO.File.Exists(localFilePath) Then
                    System.IO.File.Delete(localFilePath)
                End If

            End Try

        End Function

        ''' <summary>
        ''' Writing TCP/IP general setting sequence.
        ''' </summary>
        ''' <returns>
        ''' True:Success
        ''' False:Fail
        ''' </returns>
        ''' <remarks></remarks>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean
            ' The IPsec flag in the data to be written decides the order. When it is enabled, the
            ' general TCP/IP settings are sent first and the IPsec policy second. When it is
            ' disabled, the policy goes first and the general settings follow.
            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
                If Not WriteNetworkTcpipGeneral() Then
                    ' The first write that fails returns False at once, so the second write of the
                    ' pair is never sent.
                    Return False
                End If

                'IPSecPolicy
                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If
            Else
                'IPSecPolicy
                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If

                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If
            End If

            ' True only when both writes in the chosen order have succeeded.
            Return True
        End Function

        ''' <summary>
        ''' AppReqSetDevicePermanentSetting
        ''' </summary>
        ''' <returns>
        ''' True:Success
        ''' False:Fail
        ''' </returns>
        ''' <remarks></remarks>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean
            Dim strAppReqSetDevicePermanentSetting As String
            Dim strSetting As String
            Dim responseFlag As Integer = 0
            Dim showDialogTimeoutValue As Integer = 0

            ' With no Android panel data to write, nothing is sent and the method counts as
            ' successful.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If

#Region "PermanentSetting"
            'AppReqSetDevicePermanentSetting

            Try
                ' The setting fragment is built from the Android panel object and the network's
                ' PswcEnable value, then spliced in after LockKey.
                strSetting = _
                    CMessageUtility.GetPermanentSettingAndroidPanelMessage( _
                        m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, _
                        m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, _
                        m_MessageNamespace)
                ' RequestItem Network scopes the permanent-setting write; like the other writes,
                ' the request carries both the auth key and the lock key.
                strAppReqSetDevicePermanentSetting = _
                    "<AppReqSetDevicePermanentSetting>" +
                    "<RequestItem>Network</RequestItem>" +
                    "<OperatorInfo>" +
                        "<AuthKey>" + Me.m_AuthKey + "</AuthKey>" +
                    "</OperatorInfo>" +
                    "<LockKey>" + Me.m_LockKey + "</LockKey>" +
                    strSetting +
                    "</AppReqSetDevicePermanentSetting>"

                'Debug log
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", strAppReqSetDevicePermanentSetting)

                'Send AppReqSetDevicePermanentSetting without attachment file.
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", responseFlag, showDialogTimeoutValue, strAppReqSetDevicePermanentSetting)

                'Debug log
                Me.myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", response)

                m_Response = response

                ' Success and failure are both logged under this method's name, and a negative
                ' reply sets m_Fault before returning False.
                If Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("WriteAndroidPanelPermanentSetting", True)
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If

                Return True
            Catch ex As System.Exception
                ' An exception is logged as a failure before returning False, whereas the read
                ' methods in this class return False without logging.
                Me.log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try

#End Region

        End Function

        ''' <summary>
        ''' AppReqGetDevicePartsStatus.(Toner)
        ''' </summary>
        ''' <returns>
        ''' True:Success
        ''' False:Fail
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function GetDevicePartsStatusTonor() As Boolean
            Dim strMessage As String
            ' RequestItem Toner restricts the parts status request to toner.
            strMessage = "<AppReqGetDevicePartsStatus>" + _
                            "<RequestItem>Toner</RequestItem>" + _
                            "<OperatorInfo>" + _
                                "<AuthKey>" + Me.m_AuthKey + "</AuthKey>" + _
                                "</OperatorInfo>" + _
                            "</AppReqGetDevicePartsStatus>"

            Dim responseFlag As Integer = 0
            Dim showDialogTimeoutValue As Integer = 0

            Try
                'Debug log
                Me.myLogger.XmlLog("GetDevicePartsStatusTonor_In", strMessage)

                'Send AppReqGetDevicePartsStatus.without attachment file.
                Dim response As String = Me.m_Req.Request("AppReqGetDevicePartsStatus", responseFlag, showDialogTimeoutValue, strMessage)

                'Debug log
                Me.myLogger.XmlLog("GetDevicePartsStatusTonor_Out", response)

                'set Response
                Me.m_Response = response

                ' An acknowledged reply is accepted as it is: nothing is parsed here, and the
                ' reply remains available only through m_Response.
                If Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                Else
                    'receiving [AppReqGetDevicePartsStatus]
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    'Convert Fault Information to Error
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' Get External Certificate Info
        ''' </summary>
        ''' <returns>
        ''' True:Success
        ''' False:Fail
        ''' </returns>
        ''' <remarks></remarks>
        Public Function GetExternalCertificateInfo() As Boolean

            'ExternalCertificateのExternal Certificate Info API がサポート外の場合、取得処理をスキップする。
            'When the message of API that does not support is added to m_supportapilist of mainform,
            'it returns True because the processing of this method is not necessary.
            If Not m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") Then
                ' Skipping counts as success, and ExternalCertificateInfoList is then neither
                ' created nor cleared, so it keeps whatever state it had.
                Return True
            End If

            Dim responseFlag As Integer = 0
            Dim showDialogTimeoutValue As Integer = 0

            Dim strMessage As String

            Try
                ' The list is created or emptied before the request, so after a failed exchange it
                ' is left empty rather than holding stale entries.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing Then
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New DataObjectV67.Device.AdminInfo.CExternalCertificateInfoList()
                Else
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
                End If


                '=======================================================================================
                'Get device
                strMessage = _
                        String.Format("<AppReqGetExternalCertificateInfo>" + _
                                        "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                        "<Version>" + _
                                        "<Major>{1}</Major>" + _
                                        "<Minor>{2}</Minor>" + _
                                        "</Version>" + _
                                        "<CertType>{3}</CertType>" + _
                                        "<ObtainCondition>" + _
                                        "<Type>OffsetList</Type>" + _
                                        "<OffsetRange>" + _
                                        "<Start>1</Start>" + _
                                        "<Length>300</Length>" + _
                                        "</OffsetRange>" + _
                                        "</ObtainCondition>" + _
                                        "</AppReqGetExternalCertificateInfo>", _
                                        Me.m_AuthKey, _
                                        Me.m_OapVersion.Major, _
                                        Me.m_OapVersion.Minor, _
                                        "Device")

                'Debug log
                Me.myLogger.XmlLog("GetExternalCertificateInfo_Device_In", strMessage)

                'Send AppReqGetExternalCertificateInfo without attachment file.
                Dim responseDevice As String = Me.m_Req.Request("AppReqGetExternalCertificateInfo", responseFlag, showDialogTimeoutValue, strMessage)

                'Debug log
                Me.myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", responseDevice)

                'set ExternalCertificateInfo
                Me.m_Response = responseDevice

                ' The request above asks for Device certificates from offset 1 with length 300,
                ' and no further offset range is requested afterwards.
                If Utility.CMessageUtility.IsAck(responseDevice, Me.m_MessageNamespace) Then

                    ' Parsing receives the Device type tag and the DateTimeSetting from
                    ' DeviceDataB02, which therefore must already be loaded.
                    If Not Utility.CMessageUtility.SetExternalCertificateInfo( _
                            responseDevice, _
                            Me.m_MessageNamespace, _
                            Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, _
                            "Device", _
                            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then

                        ' A parse failure returns False without setting m_Fault, and the list may
                        ' already hold the entries added before the failure.
                        Return False

                    End If

                Else

                    'receiving [AppReqGetExternalCertificateInfo]
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(responseDevice, Me.m_MessageNamespace)

                    'Convert Fault Information to Error
                    GetOpenApiError()

                    ' A fault reply is converted like the other requests and leaves the freshly
                    ' cleared list empty.
                    Return False

                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function


        ''' <summary>
        ''' Get External Certificate Details
        ''' </summary>
        ''' <returns>
        ''' True:Success
        ''' False:Fail
        ''' </returns>
        ''' <remarks></remarks>
        Public Function GetExternalCertificateDetails() As Boolean

            'ExternalCertificateのExternal Certificate Detail API がサポート外の場合、取得処理をスキップする。
            'When the message of API that does not support is added to m_supportapilist of mainform,
            'it returns True because the processing of this method is not necessary.
            If Not m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") Then
                ' An unsupported API is skipped as a success, in the same way as
                ' GetExternalCertificateInfo.
                Return True
            End If

            Dim responseFlag As Integer = 0
            Dim showDialogTimeoutValue As Integer = 0

            Dim strMessage As String
            Dim response As String

            Try
                ' Relies on GetExternalCertificateInfo having filled the list; an empty list means
                ' there are no details to fetch, which counts as success.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                    Return True
                End If

                ' One request per certificate, in list order. The first negative reply or parse
                ' failure stops the loop, so with three certificates and a fault on the second,
                ' only the first receives details.
                For i As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1

                    ' Re-read on each pass, but it always refers to
                    ' m_targetDevice.AdminDeviceInfo, the same object the loop bound is taken
                    ' from.
                    Dim deviceAdminInfo As DataObjectV67.Device.CDeviceAdminInfo = m_targetDevice.AdminDeviceInfo

                    'Get device
                    strMessage = _
                            String.Format("<AppReqGetExternalCertificateDetails>" + _
                                            "<OperatorInfo>" + _
                                                "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                            "<Version>" + _
                                            "<Major>{1}</Major>" + _
                                            "<Minor>{2}</Minor>" + _
                                            "</Version>" + _
                                            "<CertId>{3}</CertId>" + _
                                            "</AppReqGetExternalCertificateDetails>", _
                                            Me.m_AuthKey, _
                                            Me.m_OapVersion.Major, _
                                            Me.m_OapVersion.Minor, _
                                            deviceAdminInfo.ExternalCertificateInfoList(i).CertId)

                    'Debug log
                    Me.myLogger.XmlLog("GetExternalCertificateDetails_In", strMessage)

                    'Send AppReqGetExternalCertificateDetails without attachment file.
                    response = Me.m_Req.Request("AppReqGetExternalCertificateDetails", responseFlag, showDialogTimeoutValue, strMessage)

                    'set Device Info
                    Me.m_Response = response

                    'Debug log
                    Me.myLogger.XmlLog("GetExternalCertificateDetails_Out", response)

                    If Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                        ' The details are written into the same list entry whose CertId was sent,
                        ' so entries and replies stay matched by index.
                        If Not Utility.CMessageUtility.SetExternalCertificateDetails( _
                                response, _
                                Me.m_MessageNamespace, _
                                deviceAdminInfo.ExternalCertificateInfoList(i)) Then
                            Return False
                        End If

                    Else
                        'receiving [AppReqGetExternalCertificateDetails]
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                        'Convert Fault Information to Error
                        GetOpenApiError()

                        Return False
                    End If

                Next i

                ' Reached only after every certificate in the list has received an acknowledged
                ' and parsed reply.
                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' PKIModeかどうかを判定する
        ''' </summary>
        ''' <returns>
        ''' True:PKIMode
        ''' False:Not PKIMode
        ''' </returns>
        Protected Function IsPKIModeDev() As Boolean
            ' Returns the IsPkiMode flag of the loaded security settings; if DeviceDataB02 lacks
            ' the Security branch, the call throws.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' Replaces the card type value ExtraCardType_143 with Multiple, first on the device's
        ''' card-auth setting and then on every user that has auth data. Other values are left
        ''' unchanged. The two steps have separate Try blocks, so an exception in the device step
        ''' does not stop the user step.
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean

            ''端末自体の設定
            Try
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As System.Exception
            End Try

            'ユーザーのボタン設定
            Try
                ' An exception part way through the users ends the loop, so the users after that
                ' point keep their old card type.
                For Each userInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection
                    If userInfo.UserAuthData Is Nothing Then
                        ' Users without UserAuthData have no card type to rewrite and are skipped.
                        Continue For
                    End If
                    If userInfo.UserAuthData.CardType = "ExtraCardType_143" Then
                        userInfo.UserAuthData.CardType = "Multiple"
                    End If
                Next
            Catch ex As System.Exception

            End Try

        End Function

#Region "Definition for Log"

        ''' <summary>
        ''' Network Kind.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Enum ENetworkKind As Integer
            ''' <summary>
            ''' Starts at an explicit 0 and the rest count up implicitly, so TcpipGeneral is 1 and
            ''' SingleSignOn, the last of 24 members, is 23. Inserting a member shifts every value
            ''' after it.
            ''' </summary>
            Snmp = 0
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

#Region "Definition of Error"
        ''' <summary>
        '''  SDKLib のエラー定義
        ''' </summary>
        ''' <remarks></remarks>
        Enum ESDKLIBERROR As Integer
            ''' <summary>
            ''' エラー無し
            ''' </summary>
            ''' <remarks></remarks>
            NO_ERROR
            ''' <summary>
            ''' 接続エラー
            ''' </summary>
            ''' <remarks></remarks>
            CONNECT
            ''' <summary>
            ''' ログインエラー
            ''' </summary>
            ''' <remarks></remarks>
            LOGIN

            ''' <summary>
            ''' Box更新時のOwner変更チェック
            ''' </summary>
            ''' <remarks></remarks>
            BOX_CHANGE_OWNER

            ''' <summary>
            ''' SupportFunctionの取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GET_SUPPORTFUNCTION


            '取得系
            ''' <summary>
            ''' アドレス帳エントリ取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GETABBR
            ''' <summary>
            ''' グループアドレス帳エントリ取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GETGROUP
            ''' <summary>
            ''' プログラムキー取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GETPROGRAM
            ''' <summary>
            ''' スキャンサービス取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GETSCANSETTING
            ''' <summary>
            ''' ファイルサンプル取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GETFILESAMP


            ''' <summary>
            ''' ヘッダフッダの取得
            ''' </summary>
            ''' <remarks></remarks>
            GETHEADERFOTTER

            ''' <summary>
            ''' コンフィグの取得
            ''' </summary>
            ''' <remarks></remarks>
            GETCONFIG

            ''' <summary>
            ''' 認証取得
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH

            ''' <summary>
            ''' 認証デバイス情報取得
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH_CAPA

            ''' <summary>
            ''' ユーザー取得
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH_USER

            ''' <summary>
            ''' ユーザー認証情報取得
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH_USERAUTHDATA

            ''' <summary>
            ''' デバイス認証配下取得
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH_DEVICESETTING

            ''' <summary>
            ''' 使用枚数取得情報
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH_USER_COUNTER

            ''' <summary>
            ''' 履歴取得
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH_TRACK

            ''' <summary>
            ''' 履歴毎使用枚数取得
            ''' </summary>
            ''' <remarks></remarks>
            GETAUTH_TRACK_COUNTER

            ''' <summary>
            ''' BOXコンフィグの取得
            ''' </summary>
            ''' <remarks></remarks>
            GET_BOX_CONFIG

            '2.2
            ''' <summary>
            ''' 日時
            ''' </summary>
            ''' <remarks></remarks>
            GET_DATETIME
            ''' <summary>
            ''' オプション
            ''' </summary>
            ''' <remarks></remarks>
            GET_OPTION
            ''' <summary>
            ''' カウンター統計情報(合計)の取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GET_COUNTER_TOTAL
            ''' <summary>
            ''' カウンター統計情報(サイズ別)の取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GET_COUNTER_SIZE
            ''' <summary>
            ''' OpenAPIバージョンの取得
            ''' </summary>
            ''' <remarks></remarks>
            GET_OPENAPI_VERSION
            ''' <summary>
            ''' オペレーションパネルレベルの取得
            ''' </summary>
            ''' <remarks></remarks>
            GET_OPERATION_LEVEL
            ''' <summary>
            ''' セキュリティ設定の取得(次世代)エラー
            ''' </summary>
            ''' <remarks></remarks>
            GET_SECURITY

            '3.0

            ''' <summary>
            ''' 節電設定の取得エラー
            ''' </summary>
            ''' <remarks></remarks>
            GET_POWER

            ''' <summary>
            ''' 週間タイマーの設定
            ''' </summary>
            ''' <remarks></remarks>
            GET_WEEKLYTIMER
            ''' <summary>
            ''' 曜日
            ''' </summary>
            ''' <remarks></remarks>
            GET_WORKINGDAY
            ''' <summary>
            ''' 参考ライセンスの取得
            ''' </summary>
            ''' <remarks></remarks>
            GET_REFERLICENCESETTING

            ''' <summary>
            ''' ネットワーク設定の取得(永久)エラー
            ''' </summary>
            ''' <remarks></remarks>
            GET_NETWORKSETTING

            ''' <summary>
            ''' ボックス
            ''' </summary>
            ''' <remarks></remarks>
            GET_BOX
            ''' <summary>
            ''' Android連携
            ''' </summary>
            ''' <remarks></remarks>
            GET_ANDROIDPANEL
            ''' <summary>
            ''' The values in this enum are implicit and count from NO_ERROR as 0, which makes this
            ''' member 35. Adding a member above it changes the integer of this member and of each
            ''' one after it.
            ''' </summary>
            GET_COMMONPAPERHANDLING

            '登録系
            ''' <summary>
            ''' アドレス帳エントリの登録
            ''' </summary>
            ''' <remarks></remarks>
            REGIST_ABBR
            ''' <summary>
            ''' グループエントリの登録
            ''' </summary>
            ''' <remarks></remarks>
            REGIST_GROUPABBR
            ''' <summary>
            ''' プログラムキーの登録
            ''' </summary>
            ''' <remarks></remarks>
            REGIST_PROGRAMKEY
            ''' <summary>
            ''' スキャンサービスの登録
            ''' </summary>
            ''' <remarks></remarks>
            REGIST_SCANSETTING

            '設定系
            ''' <summary>
            ''' 認証設定
            ''' </summary>
            ''' <remarks></remarks>
            SET_AUTHSETTING
            ''' <summary>
            ''' 認証デバイス設定
            ''' </summary>
            ''' <remarks></remarks>
            SET_AUTHDEVICESETTING
            ''' <summary>
            ''' ユーザー認証情報
            ''' </summary>
            ''' <remarks></remarks>
            SET_USERAUTH

            ''' <summary>
            ''' 使用枚数設定
            ''' </summary>
            ''' <remarks></remarks>
            SET_USERAUTH_COUNTER

            ''' <summary>
            ''' 使用枚数クリア
            ''' </summary>
            ''' <remarks></remarks>
            SET_USERAUTH_COUNTER_CLEAR

            ''' <summary>
            ''' 認証データ
            ''' </summary>
            ''' <remarks></remarks>
            SET_USERAUTH_DATA

            ''' <summary>
            ''' 認証データ削除
            ''' </summary>
            ''' <remarks></remarks>
            DELETE_USERAUTH_DATA

            ''' <summary>
            ''' 履歴
            ''' </summary>
            ''' <remarks></remarks>
            SET_TRACK

            ''' <summary>
            ''' 履歴毎使用枚数
            ''' </summary>
            ''' <remarks></remarks>
            SET_TRACK_COUNTER

            ''' <summary>
            ''' 履歴毎使用枚数クリア
            ''' </summary>
            ''' <remarks></remarks>
            SET_TRACK_COUNTER_CLEAR

            '2.2
            ''' <summary>
            ''' 日時
            ''' </summary>
            ''' <remarks></remarks>
            SET_DATETIME

            ''' <summary>
            ''' 永久FAX設定
            ''' </summary>
            ''' <remarks></remarks>
            SET_PERMANENTFAX

            ''' <summary>
            ''' 参考ライセンス設定ライセンス登録
            ''' </summary>
            ''' <remarks></remarks>
            SET_REFERLICENCESETTING


            '削除系
            ''' <summary>
            ''' コンフィグの矛盾
            ''' </summary>
            ''' <remarks></remarks>
            DEVICE_CINFIG_CONFLICT
            ''' <summary>
            ''' アドレス帳エントリの削除
            ''' </summary>
            ''' <remarks></remarks>
            DELETE_ABBR
            ''' <summary>
            ''' グループエントリの削除
            ''' </summary>
            ''' <remarks></remarks>
            DELETE_GROUP_ABBR
            ''' <summary>
            ''' プログラムキーの削除
            ''' </summary>
            ''' <remarks></remarks>
            DELETE_PROGRAMKEY

            ''' <summary>
            ''' ユーザーの削除
            ''' </summary>
            ''' <remarks></remarks>
            DELETE_USER

            ''' <summary>
            ''' 履歴の削除
            ''' </summary>
            ''' <remarks></remarks>
            DELETE_TRACK


            ''' <summary>
            ''' 認証データの矛盾
            ''' </summary>
            ''' <remarks></remarks>
            CONFLICT_AUTHDATA

            ''' <summary>
            ''' 認証サーバーの矛盾
            ''' </summary>
            ''' <remarks></remarks>
            CONFLICT_AUTHSERVER

            '#854　認証方式変更時の矛盾
            ''' <summary>
            ''' 認証方法変更の矛盾
            ''' </summary>
            ''' <remarks></remarks>
            CONFLICT_AUTHMODE_CHANGE

            ''' <summary>
            ''' セキュリティモード情報の矛盾
            ''' </summary>
            ''' <remarks></remarks>
            CONFLICT_SECURITY_MODE

            ''' <summary>
            ''' マーケットエリア情報の矛盾
            ''' </summary>
            ''' <remarks></remarks>
            CONFLICT_MARKETAREA


            ''' <summary>
            ''' 箱のオーナー変更
            ''' </summary>
            ''' <remarks></remarks>
            CHANGE_BOX_OWNER

            ''' <summary>
            ''' 箱作成(パブリック)
            ''' </summary>
            ''' <remarks></remarks>
            CREATE_BOX_PUBLIC

            ''' <summary>
            ''' パーソナルボックス作成
            ''' </summary>
            ''' <remarks></remarks>
            CREATE_BOX_PRIVATE


            'その他

            ''' <summary>
            ''' BackupData保存エラー
            ''' </summary>
            ''' <remarks></remarks>
            SAVE_BACKUP_ERROR

            ''' <summary>
            ''' ユーザーキャンセル
            ''' </summary>
            ''' <remarks></remarks>
            USER_CANCEL


            ''' <summary>
            ''' デバイスのロック
            ''' </summary>
            ''' <remarks></remarks>
            DEVICE_LOCK

            ''' <summary>
            ''' サポートされていないデバイス
            ''' </summary>
            ''' <remarks></remarks>
            NOT_SUPPORT_DEVICE

            ''' <summary>
            ''' ユビキタス設定の取得
            ''' </summary>
            ''' <remarks></remarks>
            GET_UBIQUITOUSPRINTSETTING

            ''' <summary>
            ''' その他
            ''' </summary>
            ''' <remarks></remarks>
            UNKNOWN

        End Enum
#End Region

#Region "Sequence Event"

        ''' <summary>
        ''' シーケンス処理中に発生するコールバック用のデリゲート
        ''' </summary>
        ''' <param name="hostAddress">処理対象のIPアドレス</param>
        ''' <param name="progressValue">処理進捗（0.0 - 1.0 )</param>
        ''' <remarks></remarks>
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

        ''' <summary>
        ''' 現在実行中の処理を示すコールバック用のデリゲート
        ''' </summary>
        ''' <param name="sStatus">文字列</param>
        ''' <remarks></remarks>
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)
#End Region


#Region "Enum"
        ''' <summary>
        ''' 監査ログの状態
        ''' </summary>
        ''' <remarks></remarks>
        Protected Enum EAuditLogStatus As Integer
            ''' <summary>
            ''' Explicit values fix the numbering as Full 0, NearFull 1, Normal 2 and Unknown 3, so
            ''' reordering these lines would not change them.
            ''' </summary>
            Full = 0
            NearFull = 1
            Normal = 2
            Unknown = 3
        End Enum

        ''' <summary>
        ''' 削除方法
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EUserBoxDeleteOption As Integer
            ''' <summary>
            ''' 変更者のみ
            ''' </summary>
            ''' <remarks></remarks>
            E_Public
            ''' <summary>
            ''' 削除
            ''' </summary>
            ''' <remarks></remarks>
            E_Delete
        End Enum

#End Region

    End Class
End Namespace
