' Sends single requests to the device through m_Req.Request and keeps each raw reply in
' m_Response; when a reply is not an ack, the fault is stored in m_Fault and GetOpenApiError is
' called. The two package methods serialize a CAppReqSetPackageData request, build a temporary
' attachment file, send both, register a per-FileID message table, and delete the file on exit.
' The read methods parse acknowledged replies into m_targetDevice (fax, panel pattern, decrypted
' config, external certificates), while the isModified functions compare m_BeforeDeviceData with
' m_AfterDeviceData through Equals. GetExternalCertificateDetails works on the list that
' GetExternalCertificateInfo fills, so the info call has to come first.
#Region " Imports "

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.UserAuthentication
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.IO

#End Region

Namespace SdkLibV62.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "User Auth Methods"

        ''' <summary>
        ''' Returns True whenever there is nothing to send as well as on success, so a True result
        ''' does not mean a deletion request was made.
        ''' </summary>
        Public Function DeleteUserAuthDataByPackage(_UserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection) _
            As Boolean

            ' These support checks come before any temporary file name is taken or FileID is
            ' consumed, so skipped calls leave no trace in instance state.
            If isSupportUser() = False Then
                Return True
            End If

            If isSupportAuthDevice() = False Then
                Return True
            End If

            ' A Nothing or empty collection is treated as success before anything is built or
            ' sent.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim _ReqData As Utility.Message.CAppReqSetPackageData

            Dim _AuthDataType As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' The same auth data type selects the request item below and is also handed to the
            ' package builder, so the request and the attachment describe the same kind of data.
            _AuthDataType = Me.GetAuthDataType()

            Dim _UserInfoTable As Hashtable
            Dim _GetMsg As Hashtable

            ' リトライは行わない
            Dim RetryMax As Integer = 0

            Dim RequestTimeout As Integer = 0
            ' BodyTimeout is the value this method passes in the timeout position of Request.
            Dim BodyTimeout As Integer = 1000

            Dim Flag As Integer = 0

            ' Passed as the last argument of the attachment-carrying Request overload.
            Dim keepalive As Boolean = True
            _ReqData = New Utility.Message.CAppReqSetPackageData()

            Dim _PkgFileName As String

            ' This path serves as the attachment file sent with the request and is removed again
            ' in the Finally block.
            _PkgFileName = getAttachFileName("tmppkgz0")

            ' The table is passed to the package builder and afterwards registered under this
            ' request's FileID, which ties the package contents to the request number.
            _UserInfoTable = New Hashtable()
            _GetMsg = New Hashtable()

            Try

                Dim SerializedXml As String
                Dim _Response As String

                ' The auth and lock keys come from instance state and must already be held when
                ' this runs.
                _ReqData.OperatorInfo.AuthKey = Me.m_AuthKey
                _ReqData.LockKey = Me.m_LockKey

                ' ExtraCardType returns True from inside the Try, so the Finally block still runs.
                ' FileID is not incremented on that path because the increment comes after this
                ' Select.
                Select Case _AuthDataType

                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                        _ReqData.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        Return True

                    ' Any type other than Biometric or ExtraCardType is sent as card auth data.
                    Case Else

                        _ReqData.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.CardAuthData

                End Select

                ' Reporting is switched on with this client's address and callback port, so the
                ' device can report back to that endpoint.
                _ReqData.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                _ReqData.ReportInfo.Address = Me.m_MyAddress
                _ReqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' A Delete operation in CSV format with the start flag off.
                _ReqData.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                _ReqData.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                _ReqData.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' FileID is incremented before use, and the same value later keys
                ' m_HashTableFileID. For example, a previous value of 4 sends FileID 5 and stores
                ' the message table under 5.
                Me.m_FileID += 1
                _ReqData.FileID = Me.m_FileID

                ' The request XML is produced before the package file is written; both go out
                ' together in one Request call.
                SerializedXml = Utility.CXmlSerializeUtility.GetSerializedXml(_ReqData,
                    GetType(Utility.Message.CAppReqSetPackageData),
                    Me.m_MessageNamespace)

                ' ひな形ファイル作成
                Utility.CMessageUtility.MakeAuthDataPackageDataForDelete(
                    Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName,
                    _PkgFileName, _UserInfoCollection, _AuthDataType, _UserInfoTable)

                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", SerializedXml)
                ' The request XML and the package file path are sent in one call.
                _Response = Me.m_Req.Request("AppReqSetPackageData", _
                                                                RetryMax, _
                                                                BodyTimeout, _
                                                                SerializedXml, _
                                                                _PkgFileName, _
                                                                keepalive)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", _Response)
                ' The raw reply is kept even when it turns out to be a fault.
                Me.m_Response = _Response

                ' The message table is registered under the FileID before the ack is checked, so
                ' the entry exists even when the device rejects the request.
                _GetMsg.Add("DeleteUserAuthDataMsg", _UserInfoTable)
                Me.m_HashTableFileID.Item(Me.m_FileID) = _GetMsg

                myLogger.log(_PkgFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")


                ' Ack logs success. Otherwise the fault is parsed into m_Fault, GetOpenApiError is
                ' called, failure is logged and False is returned.
                If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                    Me.log("DeltePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True

            Catch ex As Exception

                ' Any exception from serialization, package building or the request ends here. It
                ' is logged as a failure and the exception itself is not kept.
                Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False

            Finally

                ' Runs on every exit, including the early ExtraCardType return, and only deletes
                ' the file if it exists.
                If File.Exists(_PkgFileName) Then
                    File.Delete(_PkgFileName)
                End If

            End Try

        End Function

        ''' <summary>
        ''' User BOX登録
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(_UserBoxList As DataObjectV62.Device.Box.CUserBoxList, _
                                        _BoxNameToUserName As Boolean) As Boolean

            ' Box機能をサポートしない場合は終了
            If Me.isSupportBox() = False Then
                ' Returns True without work when box support is absent.
                Return True
            End If

            '処理対象が無ければ何もしない
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                ' An empty or missing list counts as success before any box names are rewritten.
                Return True
            End If


            Dim _ReqData As Utility.Message.CAppReqSetPackageData
            Dim _UserBoxTable As Hashtable
            Dim _GetMsg As Hashtable

            ' This loop runs outside the Try, so an exception here reaches the caller instead of
            ' returning False. It overwrites Name on the caller's own CBoxInfo objects, using
            ' either the value derived from CreateInf.UserName or the BoxID, and these changes
            ' stay even if the request later fails.
            For Each _BoxInfo As DataObjectV62.Device.Box.CBoxInfo In _UserBoxList
                If _BoxNameToUserName = True Then
                    _BoxInfo.Name = GetBoxNameToUserName(_BoxInfo.CreateInf.UserName)
                Else
                    _BoxInfo.Name = _BoxInfo.BoxID
                End If
            Next

            ' リトライは行わない
            Dim RetryMax As Integer = 0

            Dim RequestTimeout As Integer = 0
            ' As in the delete method, zero retries and a body timeout of 1000 are what reach
            ' Request.
            Dim BodyTimeout As Integer = 1000

            Dim Flag As Integer = 0

            Dim keepalive As Boolean = True
            _ReqData = New Utility.Message.CAppReqSetPackageData()

            Dim _PkgFileName As String

            ' The temporary file uses a different prefix from the auth-data package.
            _PkgFileName = getAttachFileName("tmppkgbd0")

            ' This table is handed to MakeUserBoxPackageData and later stored under the FileID
            ' with the key CreateUserBoxMsg.
            _UserBoxTable = New Hashtable()
            _GetMsg = New Hashtable()

            Try

                Dim SerializedXml As String
                Dim _Response As String

                _ReqData.OperatorInfo.AuthKey = Me.m_AuthKey
                _ReqData.LockKey = Me.m_LockKey
                ' The request item is UserBox and the operation is Add, so this package creates
                ' boxes rather than deleting them.
                _ReqData.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.UserBox
                _ReqData.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                _ReqData.ReportInfo.Address = Me.m_MyAddress
                _ReqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                _ReqData.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add

                _ReqData.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                _ReqData.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' Incremented before use so that the request and the stored message table share
                ' one FileID.
                Me.m_FileID += 1
                _ReqData.FileID = Me.m_FileID

                ' The request XML is serialized first, then MakeUserBoxPackageData writes the
                ' attachment using the OAP version, the product name and the renamed box list.
                SerializedXml = Utility.CXmlSerializeUtility.GetSerializedXml(_ReqData,
                    GetType(Utility.Message.CAppReqSetPackageData),
                    Me.m_MessageNamespace)

                ' ひな形ファイル作成
                Utility.CMessageUtility.MakeUserBoxPackageData(Me.m_OapVersion.Major.ToString, _
                                                         Me.m_OapVersion.Minor.ToString, _
                                                         Me.m_ProductName, _
                                                         _PkgFileName, _
                                                         _UserBoxList, _
                                                         _UserBoxTable)

                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", SerializedXml)
                ' The XML and the package file are sent together, with zero retries and keep-alive
                ' on.
                _Response = Me.m_Req.Request("AppReqSetPackageData", _
                                                                RetryMax, _
                                                                BodyTimeout, _
                                                                SerializedXml, _
                                                                _PkgFileName, _
                                                                keepalive)


                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", _Response)
                Me.m_Response = _Response

                ' Stored before the ack check, as in the delete method.
                _GetMsg.Add("CreateUserBoxMsg", _UserBoxTable)
                Me.m_HashTableFileID.Item(Me.m_FileID) = _GetMsg

                myLogger.log(_PkgFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")
                ' A non-ack records the fault, calls GetOpenApiError, logs failure and returns
                ' False.
                If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False
                End If
                Return True

            Catch ex As Exception

                ' Unlike the delete method, no log entry is written on an exception here.
                Return False
            Finally
                ' The temporary package is removed on every exit path from the Try.
                If File.Exists(_PkgFileName) Then
                    File.Delete(_PkgFileName)
                End If
            End Try

        End Function

#End Region

#Region "Devices Setting"

#Region "FaxSetting"

        ''' <summary>
        ''' Fax情報を取得します。
        ''' </summary>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean
            Dim _Request As String
            Dim _Response As String

            ' The request is composed by string formatting, not by the serializer; RequestItem Fax
            ' selects which device detail is returned.
            _Request = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>Fax</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     Me.m_AuthKey)

            ' リトライは行わない
            Dim RetryMax As Integer = 0

            Dim RequestTimeout As Integer = 0

            Try

                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", _Request)
                ' The four-argument Request overload is used, so no attachment is sent or
                ' received.
                _Response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                                RetryMax, _
                                                                RequestTimeout, _
                                                                _Request)


                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", _Response)
                Me.m_Response = _Response

                ' On ack, the reply is parsed into the device's fax setting. If parsing reports
                ' False the method returns False without touching m_Fault, which then still holds
                ' whatever an earlier call left there.
                If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                    If Utility.CMessageUtility.SetDeviceFaxSetting(_Response, Me.m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting. _
                                                               NetworkSetting.DeviceFaxSetting) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions yield False with no log entry.
                Return False
            End Try

        End Function

#End Region

#Region "PanelPatternSetting"

        ''' <summary>
        ''' PanelPattern設定情報を取得します。
        ''' </summary>
        Public Function GetPanelPatternSetting() As Boolean
            Dim _Request As String
            Dim _Response As String

            ' Unlike the fax request, this one carries no RequestItem, only the auth key.
            _Request = String.Format("<AppReqGetPanelPatternSetting>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetPanelPatternSetting>", _
                                     Me.m_AuthKey)

            ' リトライは行わない
            Dim RetryMax As Integer = 0

            Dim RequestTimeout As Integer = 0

            Try

                myLogger.XmlLog("GetPanelPatternSetting_In", _Request)
                _Response = Me.m_Req.Request("AppReqGetPanelPatternSetting", _
                                                                RetryMax, _
                                                                RequestTimeout, _
                                                                _Request)

                myLogger.XmlLog("GetPanelPatternSetting_Out", _Response)
                Me.m_Response = _Response

                If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                    ' Success depends only on the ack. No return value from this parse call is
                    ' consulted, so an acknowledged reply gives True unless parsing throws.
                    Utility.CMessageUtility.SetPanelPatternSetting(_Response, Me.m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.Authentication. _
                                                                   AuthCustomPatternSetting)
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False
            End Try

        End Function

#End Region

#Region " PrintEasyAuthentication設定有り無し判別 "

        ''' <summary>
        ''' PrintEasyAuthentication設定有り無し判別を行います.
        ''' </summary>
        ''' <returns>True : 変更あり</returns>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean

            '変更を判断する.
            Dim _LeftValue As DataObjectV62.Device.UserAuth.Parameter.CPrintEasyAuthentication
            Dim _RightValue As DataObjectV62.Device.UserAuth.Parameter.CPrintEasyAuthentication
            Dim _IsModified As Boolean

            ' True means the before and after values are not Equal. If the class does not override
            ' Equals this is reference comparison, and a Nothing before-value raises
            ' NullReferenceException.
            _LeftValue = Me.m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            _RightValue = Me.m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication

            _IsModified = Not _LeftValue.Equals(_RightValue)

            Return _IsModified

        End Function
#End Region

#Region " AuthDataSearchの設定有り無し判別 "

        ''' <summary>
        ''' AuthDataSearchの設定有り無し判別を行います.
        ''' </summary>
        ''' <returns>True : 変更あり</returns>
        Protected Function isModifiedAuthDataSearch() As Boolean

            '変更を判断する.
            Dim _LeftValue As DataObjectV62.Device.UserAuth.Parameter.CAuthDataSearch
            Dim _RightValue As DataObjectV62.Device.UserAuth.Parameter.CAuthDataSearch
            Dim _IsModified As Boolean

            ' Same before/after Equals comparison as the PrintEasyAuthentication check, applied to
            ' the AuthDataSearch setting.
            _LeftValue = Me.m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            _RightValue = Me.m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch

            _IsModified = Not _LeftValue.Equals(_RightValue)

            Return _IsModified

        End Function
#End Region

#End Region

#Region " AddOn関連 "

#Region " AndroidPanel "
        ''' <summary>
        ''' Installされている機能がAndroidPanelであるか？
        ''' </summary>
        ''' <returns>True : AndroidPanel使用、False : 従来機能使用</returns>
        Protected Function isModifiedAndroidPanel() As Boolean

            Dim _LeftValue As DataObjectV62.Device.AdminSetting.Network.CAndroidPanel
            Dim _RightValue As DataObjectV62.Device.AdminSetting.Network.CAndroidPanel
            Dim _IsModified As Boolean

            ' Despite the summary, the result only reports whether the before and after
            ' AndroidPanel values differ under Equals. No installed feature is inspected.
            _LeftValue = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            _RightValue = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            _IsModified = Not _LeftValue.Equals(_RightValue)

            Return _IsModified
        End Function

#End Region

#End Region

#Region " Config File取得 "

        ''' <summary>
        ''' Config Fileを取得します。
        ''' </summary>
        Public Function GetConfigFile() As Boolean
            ' Starts empty so the Finally guard skips deletion if an exception occurs before a
            ' file name is assigned.
            Dim _SaveBinFilename As String = ""

            ' The working folder is built under the user's LocalApplicationData directory.
            Dim DevDataDir As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim _folderpath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            _folderpath += DevDataDir

            Dim EncryptType As String = "0"

            ' リトライは行わない
            Dim RetryMax As Integer = 0

            Dim BodyTimeout As Integer = 0

            Dim keepalive As Boolean = False

            Dim _IsAck As Boolean = False

            Try

                ' The config file is fetched only for the CardAuth method; any other method
                ' returns True at once, and the Finally block still runs.
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth" Then
                    Return True
                End If

                Dim _Request As String
                Dim _Response As String

                Dim _Tmp As Integer = 0
                ' A random number makes the file name distinct, e.g. Next() returning 123 gives
                ' configtemp_123.bin under Systemdata\data. Any leftover file with that name is
                ' removed first.
                _SaveBinFilename = String.Format(_folderpath + "\Systemdata\data\configtemp_{0}.bin", Me.m_rnd.Next())
                If File.Exists(_SaveBinFilename) = True Then
                    File.Delete(_SaveBinFilename)
                End If


                _Request = String.Format("<AppReqGetConfigFile>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "</AppReqGetConfigFile>", _
                    Me.m_AuthKey)

                myLogger.XmlLog("GetConfigFile_In", _Request)
                ' The reply is read from this file path after an ack, so Request is given the file
                ' to receive the attachment into.
                _Response = Me.m_Req.Request("AppReqGetConfigFile", _
                                                                RetryMax, _
                                                                BodyTimeout, _
                                                                _Request, _
                                                                _SaveBinFilename, _
                                                                keepalive)

                Me.m_Response = _Response
                myLogger.XmlLog("GetConfigFile_Out", _Response)
                myLogger.log(_SaveBinFilename, "GetConfigFile_AttachmentFile", "")
                ' From here on every branch returns True; the data model is updated only when
                ' decryption succeeds.
                If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                    Me.log("GetConfigFile", True)
                    Try
                        'ファイル取得
                        Dim data As Byte() = System.IO.File.ReadAllBytes(_SaveBinFilename)

                        Dim decriptedData As Byte() = Nothing
                        'Config Fileの複合化
                        Dim _cryptoController As New bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController
                        ' The raw file is decrypted with the admin password. The decrypted bytes
                        ' come back through the last argument, and a False result leaves the
                        ' settings untouched.
                        Dim _ret As Boolean = _cryptoController.DecryptoAndCheckMfpConfigFile(data, Me.m_DeviceManagementInfo.AdminInfo.Password, decriptedData)
                        If _ret = False Then
                            'ファイルの複合化に失敗
                            Return True
                        Else
                            'Config Fileをデータモデルに設定
                            Utility.CMessageUtility.SetConfigString(decriptedData, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                            '複合化されたConfigFileを解析(プラグインの動作)
                            Dim AuthDevPlugin As bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDevicePlugin
                            ' The raw decrypted config has already been stored by this point. A
                            ' plugin is then chosen from the decrypted bytes, and when none
                            ' matches, that stored config is kept without further analysis.
                            AuthDevPlugin = Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, decriptedData)
                            If AuthDevPlugin Is Nothing = False Then
                                ' The plugin turns the decrypted config into key/value pairs,
                                ' which are then copied into CardAuthAttributeSetting.
                                Dim ConfigData As Dictionary(Of String, String) = AuthDevPlugin.AnalyzeConfigData(decriptedData)

                                'Propertyに解析結果を設定
                                Utility.CMessageUtility.SetConfigToCardAuthAttributeSetting(ConfigData, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                            Else
                                Return True
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' Errors while reading, decrypting or analyzing are swallowed by the inner
                    ' Catch, so an acknowledged reply always ends in True.
                    Return True
                Else
                    ' A non-ack stores the fault and calls GetOpenApiError but still returns True.
                    Me.log("GetConfigFile", False)
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()

                    Return True
                End If


            Catch ex As Exception

            Finally
                ' Deletes the downloaded file on every exit, including the early returns inside
                ' the Try.
                If String.IsNullOrEmpty(_SaveBinFilename) = False AndAlso File.Exists(_SaveBinFilename) Then
                    File.Delete(_SaveBinFilename)
                End If
            End Try

            ' Only reached when the outer Catch swallowed an exception, because every path through
            ' the Try returns before this.
            Return False
        End Function

#End Region

#Region " Write系確認機能 「書込機能」"

        ' Validate

        ' ========== "WriteXXXXXSequence" ==========
        ' 内容 : MFD に対して"Write" Sequenceを行う。Writeが複数のリクエストになる時はここで実装する
        ' 戻却 : True  - 成功
        '        False - 失敗
        ' ==========================================


        ''' <summary>
        ''' Write処理
        ''' </summary>
        ''' <remarks>
        ''' Device::Tcpip::General、Device::Tcpip::Ipsec、Device::Tcpip::Ipsec_IpsecPolicy
        ''' のWriteに関しては、それぞれの物理的依存関係のため、決まった順序でReqしなければならない事とする
        ''' IPSecを有効にする場合。General->Ipsec_IpsecPolicy
        ''' IPSecを無効にする場合。Ipsec_IpsecPolicy->General
        ''' 上記の条件にて、Cloneがある場合は、常にAllWriteで行い、そのAllWriteの中で
        ''' 上記の順序を担保させるようにする
        ''' </remarks>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean
            ' 新しい設定がIpSecを有効とする場合は、先に有効化させる
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
                If Not Me.WriteNetworkTcpipGeneral() Then
                    Return False
                End If
                ' Reached only after the general write succeeded, so a failure here leaves the
                ' general setting already written.
                If Not Me.WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If
            Else
                ' 新しい設定がIpSecを無効とする場合は、先に無効化させる
                If Not Me.WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    ' When disabling, a policy failure stops the sequence before the general
                    ' setting is written.
                    Return False
                End If
                If Not Me.WriteNetworkTcpipGeneral() Then
                    Return False
                End If

            End If

            Return True

        End Function

        ''' <summary>
        ''' Returns True without sending when the target has no AndroidPanel setting.
        ''' </summary>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean
            ' リトライ、タイムアウト設定はしない。
            Dim RetryMax As Integer = 0
            Dim RequestTimeout As Integer = 0


            '必須情報が取得できていない場合は何もしない
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If

            Dim SerializedXml As String
            Try

                ' The AndroidPanel values and PswcEnable are serialized into an XML fragment,
                ' which is inserted unchanged as the body of a Network permanent-setting request.
                SerializedXml = Utility.CMessageUtility.GetPermanentSettingAndroidPanelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, Me.m_MessageNamespace)
                Dim _Request As String
                Dim _Response As String

                _Request = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                            "<RequestItem>Network</RequestItem>" & _
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey>" & _
                                            "{2}" & _
                                            "</AppReqSetDevicePermanentSetting>", _
                        Me.m_AuthKey, _
                        Me.m_LockKey, _
                        SerializedXml)

                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", _Request)
                _Response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                                RetryMax, _
                                                                RequestTimeout, _
                                                                _Request)


                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", _Response)
                Me.m_Response = _Response

                ' Ack logs success. A fault is parsed into m_Fault, GetOpenApiError is called,
                ' failure is logged and False is returned.
                If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                    Me.log("WriteAndroidPanelPermanentSetting", True)
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are logged as a failure and return False.
                Me.log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイストナー残量を取得
        ''' </summary>
        ''' <remarks>パーミッションチェックに必要</remarks>
        Protected Function GetDevicePartsStatusTonor() As Boolean
            Dim _Request As String

            _Request = String.Format("<AppReqGetDevicePartsStatus>" & _
                                     "<RequestItem>Toner</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDevicePartsStatus>", _
                                     Me.m_AuthKey)

            ' リトライは行わない
            Dim RetryMax As Integer = 0
            Dim RequestTimeout As Integer = 0

            Try
                Dim _Response As String

                myLogger.XmlLog("GetDevicePartsStatusTonor_In", _Request)
                _Response = Me.m_Req.Request("AppReqGetDevicePartsStatus", _
                                                                RetryMax, _
                                                                RequestTimeout, _
                                                                _Request)


                myLogger.XmlLog("GetDevicePartsStatusTonor_Out", _Response)
                Me.m_Response = _Response

                ' The reply is not parsed on ack. Only acceptance of the request with the current
                ' auth key decides the result.
                If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            ' Reached only after an ack, because both the fault branch and the Catch return False.
            Return True
        End Function

#Region "ExternalCertificate"

        ''' <summary>
        ''' When the device does not list this API, the method returns True and leaves the
        ''' certificate list as it was.
        ''' </summary>
        Public Function GetExternalCertificateInfo() As Boolean
            'サポートしていない場合は何もしない
            If Me.m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") = False Then
                Return True
            End If

            Dim _RetryMax As Integer = 0
            Dim _RequestTimeout As Integer = 0
            Try
                ' The list is created or emptied before the request, so a failed request leaves it
                ' empty rather than stale.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing Then
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New DataObjectV62.Device.AdminInfo.CExternalCertificateInfoList()
                Else
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
                End If

                Dim _Request1 As String
                Dim _Response1 As String

                ' One request asks for Device certificates with an offset window starting at 1 and
                ' 300 long; no further windows are requested.
                _Request1 = String.Format("<AppReqGetExternalCertificateInfo>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<Version><Major>{1}</Major><Minor>{2}</Minor></Version>" & _
                                         "<CertType>{3}</CertType>" & _
                                         "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>300</Length></OffsetRange></ObtainCondition>" & _
                                         "</AppReqGetExternalCertificateInfo>", _
                                         Me.m_AuthKey, Me.m_OapVersion.Major, Me.m_OapVersion.Minor, "Device")

                '取得
                myLogger.XmlLog("GetExternalCertificateInfo_Device_In", _Request1)
                _Response1 = Me.m_Req.Request("AppReqGetExternalCertificateInfo", _
                                             _RetryMax, _
                                             _RequestTimeout, _
                                             _Request1)

                myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", _Response1)
                Me.m_Response = _Response1
                If Utility.CMessageUtility.IsAck(_Response1, Me.m_MessageNamespace) Then
                    ' Parsing appends into the cleared list and is also given the device's
                    ' DateTimeSetting; a False result ends the method with False.
                    If Utility.CMessageUtility.SetExternalCertificateInfo(_Response1, Me.m_MessageNamespace, _
                        Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, "Device", Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(_Response1, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Uses the list filled by GetExternalCertificateInfo. If that list is Nothing, the Count
        ''' access throws inside the Try and the method returns False.
        ''' </summary>
        Public Function GetExternalCertificateDetails() As Boolean
            'サポートしていない場合は何もしない
            If Me.m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") = False Then
                Return True
            End If

            Dim _RetryMax As Integer = 0
            Dim _RequestTimeout As Integer = 0
            Try
                ' An empty list means there are no details to fetch.
                If Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                    Return True
                End If

                Dim _Request As String
                Dim _Response As String
                ' One request per certificate, addressed by its CertId. The first failure returns
                ' False, so entries before it keep their details and later ones are not fetched.
                For iDx1 As Integer = 0 To Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1

                    With Me.m_targetDevice.AdminDeviceInfo
                        _Request = String.Format("<AppReqGetExternalCertificateDetails>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<Version><Major>{1}</Major><Minor>{2}</Minor></Version>" & _
                                    "<CertId>{3}</CertId>" & _
                                    "</AppReqGetExternalCertificateDetails>", _
                                    Me.m_AuthKey, Me.m_OapVersion.Major, Me.m_OapVersion.Minor, .ExternalCertificateInfoList(iDx1).CertId)

                        myLogger.XmlLog("GetExternalCertificateDetails_In", _Request)
                        _Response = Me.m_Req.Request("AppReqGetExternalCertificateDetails", _
                                                     _RetryMax, _
                                                     _RequestTimeout, _
                                                     _Request)
                        ' Holds only the latest reply, so after the loop m_Response reflects the
                        ' last certificate queried.
                        Me.m_Response = _Response

                        myLogger.XmlLog("GetExternalCertificateDetails_Out", _Response)
                        If Utility.CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                            ' Details are parsed into the same list entry whose CertId was sent.
                            If Utility.CMessageUtility.SetExternalCertificateDetails(_Response, Me.m_MessageNamespace, _
                                                .ExternalCertificateInfoList(iDx1)) = False Then
                                Return False
                            End If
                        Else
                            Me.m_Fault = Utility.CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                            Return False
                        End If

                    End With
                Next

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

#End Region

#End Region

#Region "Device Information Functions"

        ''' <summary>
        ''' Pki機能が利用可能かを返します。
        ''' </summary>
        Protected Function IsPKIModeDev() As Boolean
            ' Reports the IsPkiMode flag of the target device's security setting.
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                Return True
            End If
            Return False
        End Function

#End Region

    End Class

End Namespace
