' Implements part of a device communication sequence that talks to a device through XML requests
' sent with m_Req.Request. It writes program keys one at a time or as an attached CSV package,
' lists and creates user boxes for abbreviated addresses, connects and disconnects, and gathers
' the reads needed for authentication and address data. Each request method follows the same path:
' build the XML, log it, send it, keep the raw reply in m_Response, then test IsAck and on failure
' parse m_Fault and call GetOpenApiError. Shared state includes m_AuthKey and m_LockKey, which go
' into requests; m_FileID and m_HashTableFileID, used for packages; and the target device model,
' which requests both read and fill. The Get overloads that take a StringCollection only queue
' method names, while the parameterless ones call the same reads directly and stop at the first
' failure.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.IO
Imports System.Threading
Imports System.Collections.Specialized

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "プロパティ"

#Disable Warning IDE0044 ' Add readonly modifier

#Enable Warning IDE0044 ' Add readonly modifier



#End Region

#Region "Happy Setup"

#Region "Device Security Setting"

#Region "Pkcs Import"

#End Region

#End Region

#Region "Connector Setting"

#Region "Localization"

#End Region

#End Region

#Region "Utility"

#Region "SDK"

#End Region

#End Region

#End Region

#Region "Address"

#Region "ProgramKey"

        ''' <summary>
        ''' Sends each program key whose EditFlag is Modified as its own AppReqSetProgramKey
        ''' request. A rejected key is logged and the loop moves on, so the result is True even when
        ''' every key was rejected; only an exception inside the loop gives False. Without program
        ''' key support, True is returned before anything is sent.
        ''' </summary>
        Public Function WriteProgramKeyForUpdate(pgList As CProgramKeyCollection) As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            Dim doneOverwrite As Integer = 0
            Dim waitTime As Integer = 1000
            Dim addressCountSetData As Integer = 0
            Dim addressCountResult As Integer = 0
            ' ToString().ToLower() turns these into the XML boolean text "false" and "true" for
            ' the Auto and OverWrite elements.
            Dim autoSelect As Boolean = False
            Dim overWrite As Boolean = True
            Dim i As Integer
            Dim pg As CProgramKey = Nothing

            Try
                For i = 0 To pgList.Count - 1
                    pg = pgList.Item(i)

                    ' Only Modified entries are sent; entries with any other flag are skipped
                    ' here.
                    If pg.EditFlag = CEnumDefine.EEditFlag.Modified Then

                        addressCountSetData += 1

                        '2. Abbrの登録
                        Dim pgMessage As String = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace)

                        ' The key body from GetProgramKeyMessage goes in unescaped as {4}, so it
                        ' must already be well-formed XML; the auth key and lock key fill {0} and
                        ' {3}.
                        Dim reqPg As String = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem>" &
                                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                       "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & "<LockKey>{3}</LockKey>" &
                                                       "{4}" &
                                                       "</AppReqSetProgramKey>", m_AuthKey, autoSelect.ToString().ToLower(), overWrite.ToString().ToLower(), m_LockKey, pgMessage)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_In", reqPg)
                        Dim ResPg As String = m_Req.Request("AppReqSetProgramKey", doneOverwrite, waitTime, reqPg)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_Out", ResPg)
                        m_Response = ResPg
                        If (CMessageUtility.IsAck(ResPg, m_MessageNamespace) = True) Then
                            addressCountResult += 1
                            log("RegistProgramKey", True, pg.Name)
                        Else
                            ' Fault parsing has its own Try so that an unreadable reply does not
                            ' abort the remaining keys; if GetFault throws, m_Fault keeps whatever
                            ' value it held before.
                            Try
                                m_Fault = CMessageUtility.GetFault(ResPg, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim ErrorDetails As String = ""
                            If m_Fault IsNot Nothing Then
                                ErrorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistProgramKey", False, pg.Name)
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                pg = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Sends all program keys in one AppReqSetPackageData request with a CSV file attached,
        ''' rather than one request per key. MakeProgramPackageData writes the file and fills info;
        ''' when info comes back empty, no request is sent and True is returned. A negative reply is
        ''' logged and returns False. The temporary file is removed in Finally on every path,
        ''' including that early return.
        ''' </summary>
        Public Function WriteProgramKeyByPackage(pgList As CProgramKeyCollection) As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            Dim doneOverwrite As Integer = 0
            Dim waitTime As Integer = 1000
            Dim addressCountSetData As Integer = 0
            Dim addressCountResult As Integer = 0
            Dim overWrite As Boolean = True

            Dim appReq As New CAppReqSetPackageData
            ' Makeファイル名 
            Dim makeFileName As String = getAttachFileName("tmppkgp0")

            Dim info As New Hashtable
            Dim setProgarmKeyInfo As New Hashtable

            Try
                appReq.OperatorInfo.AuthKey = m_AuthKey
                appReq.LockKey = m_LockKey

                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey

                'ReportInfo
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' ReportInfo is switched on and given this side's address and current callback
                ' port.
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort
                'OperationInfo
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                ' ファイル形式、CSV/ENA を指定する
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' 複数のAbbrがあるので、初期設定はoff
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is incremented before the package is built, so it is consumed even when
                ' the package turns out empty; for example, a previous value of 4 becomes 5 and is
                ' sent as FileID 5.
                m_FileID += 1
                'FileID
                appReq.FileID = m_FileID

                ' The request XML is serialized before the package file exists; the attachment is
                ' passed to Request as a separate argument.
                Dim AppXml As String = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' 2. Abbrの登録
                ' XMLファイルが文字列で渡される。データ形式はutf-8
                CMessageUtility.MakeProgramPackageData(
                    CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(),
                    CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(),
                    m_ProductName,
                    makeFileName,
                    pgList,
                    info)

                ' Makeファイルが空の場合に後続処理分岐
                If info Is Nothing OrElse info.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteProgramKeyByPackage_In", AppXml)
                ' The extra arguments attach makeFileName, with overWrite set to true.
                Dim response As String = m_Req.Request("AppReqSetPackageData", doneOverwrite, waitTime, AppXml, makeFileName, overWrite)
                myLogger.XmlLog("WriteProgramKeyByPackage_Out", response)
                m_Response = response
                myLogger.log(makeFileName, "WriteProgramKeyByPackage_AttachmentFile", "")

                ' info is stored under "SetProgramKeyMsg" at index m_FileID before the reply is
                ' checked, so an entry exists for this ID even when the device rejects the
                ' package. Indexer assignment replaces any earlier entry with the same ID.
                setProgarmKeyInfo.Add("SetProgramKeyMsg", info)
                m_HashTableFileID(m_FileID) = setProgarmKeyInfo
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("SetPackageData", True, GetMessageResource("ProgramKey"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKey"))
                    Return False

                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The Exists check covers an exception that happens before the file is written.
                If File.Exists(makeFileName) Then
                    File.Delete(makeFileName)
                End If
            End Try

        End Function

#End Region

#Region "TRACK"


#End Region

#Region "BOX"

        ''' <summary>
        ''' 機器のUserBox一覧を取得する。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetUserBoxList() As Boolean
            If Not isSupportBox() Then
                Return True
            End If

            Dim doneOverwrite As Integer = 0
            Dim waitTime As Integer = 1000
            ' Boxes are fetched 100 at a time for at most 10 pages, which caps the list at 1000
            ' entries; UserBoxList is cleared first, and each page is appended to it.
            Dim getLength As Integer = 100
            Dim boxCount As Integer
            Dim page As Integer

            Try
                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()
                ' Page n asks for Start (n-1)*100+1, so page 1 covers 1–100 and page 2 covers
                ' 101–200. A page holding fewer than 100 boxes ends the loop; if page 10 is full,
                ' the loop ends there anyway.
                For page = 1 To 10
                    Dim appReq As String = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                         "<BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse>" &
                                                         "<BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute>" &
                                                         "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition>" &
                                                         "</BoxListCondition></AppReqGetUserBoxList>", m_AuthKey, (page - 1) * getLength + 1, getLength)
                    myLogger.XmlLog("GetUserBoxList_In", appReq)
                    Dim res As String = m_Req.Request("AppReqGetUserBoxList", doneOverwrite, waitTime, appReq)
                    myLogger.XmlLog("GetUserBoxList_Out", res)
                    m_Response = res
                    If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                        ' The value SetBoxList returns is compared with the page size to decide
                        ' whether another page is needed.
                        boxCount = CMessageUtility.SetBoxList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' 取得件数が要求件数未満であれば終了する
                        If boxCount < getLength Then
                            Exit For
                        End If
                    Else
                        ' A failing page returns False, and boxes from earlier pages stay in
                        ' UserBoxList.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserBoxList", False)
                        Return False
                    End If
                Next
                log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                log("GetUserBoxList", False)
                Return False
            End Try
        End Function

#Region "CreatePublicBoxForAbbr"

        ''' <summary>
        ''' Builds "&lt;m_DataFolder&gt;\core_host_random.txt" with the dots in the host address
        ''' replaced by underscores; for example, core "tmppkgp0", host "a.b.c" and random 42 give
        ''' "tmppkgp0_a_b_c_42.txt".
        ''' </summary>
        Private Function getAttachFileName(coreName As String) As String
            Dim attachFile As String
            attachFile = String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next())
            Return attachFile
        End Function

        ''' <summary>
        ''' Abbr登録に必要なUserBoxを作成する。
        ''' </summary>
        ''' <param name="executedCount">作成したBoxの数を返却する</param>
        ''' <param name="dProgressValue">プログレス値をインクリメントする数</param>
        ''' <returns></returns>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

            ' Both abbreviation support and box support are required; otherwise True is returned
            ' and executedCount is left as the caller passed it.
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportBox() Then
                Return True
            End If

            Dim doneOverwrite As Integer = 0
            Dim waitTime As Integer = 1000
            Dim result As Boolean = True
            Dim connect As Boolean = False
            Dim i As Integer
            Dim count As Integer = 0

            Try
                ' Addressを列挙する
                For i = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                    Dim item As CAbbr = m_targetDevice.DeviceData.Address.AbbrCollection.Item(i)
                    ' Only abbrs that are newly Appended and whose send mode is box get a box
                    ' created.
                    If item.EditFlag = CEnumDefine.EEditFlag.Appended AndAlso item.IsSendModeTypeBox Then
                        ' プログレス値を渡す場合
                        m_ProgressValue = m_ProgressValue + dProgressValue
                        RaiseProgressEvent(m_ProgressValue)

                        ' Requests a Public functional user box with Auto true and OverWrite
                        ' false. The box name passes through ToSafeHtml before insertion;
                        ' GenFormatAutoCnv is inserted as it is.
                        Dim appReq As String = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                               "<LockKey>{1}</LockKey>" &
                                                               "<OwnerInfo><UserType>Public</UserType></OwnerInfo>" &
                                                               "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" &
                                                               "<BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type>" &
                                                               "<Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name>" &
                                                               "<GenFormatAutoCnv>{3}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey,
                                                               CMessageUtility.ToSafeHtml(item.SendConfiguration.AddressInfo.BoxMode.Name), item.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv)
                        myLogger.XmlLog("CreatePublicBoxForAbbr_In", appReq)
                        Dim req As String = m_Req.Request("AppReqCreateUserBox", doneOverwrite, waitTime, appReq)
                        myLogger.XmlLog("CreatePublicBoxForAbbr_Out", req)
                        m_Response = req
                        If CMessageUtility.IsAck(req, m_MessageNamespace) = True Then
                            count += 1
                            ' The box ID extracted from the reply is written back to the abbr's
                            ' BoxMode, so the abbr carries the ID assigned by the device.
                            Dim boxID As String = CMessageUtility.ExtractBoxID(req, m_MessageNamespace)
                            ' Public Box IDをAbbrに登録する
                            item.SendConfiguration.AddressInfo.BoxMode.BoxID = boxID

                            log("CreatePublicBox", True, item.SendConfiguration.AddressInfo.BoxMode.BoxID)
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(req, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim ErrorDetails As String = ""
                            If m_Fault IsNot Nothing Then
                                ErrorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("CreatePublicBox", False, item.SendConfiguration.AddressInfo.BoxMode.Name)
                            ' Unlike program key writes, the first rejection ends the run; boxes
                            ' already created remain, and their count reaches the caller through
                            ' Finally.
                            Return False
                        End If
                        ' BOX 20件作成したら、少し待機する。
                        If (i Mod 20 = 0) Then
                            Thread.Sleep(500)
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                Return False
            Finally
                ' Assigned in Finally, so the caller receives the count on success, on rejection
                ' and on exception alike.
                executedCount = count
            End Try

        End Function

        ''' <summary>
        ''' For each abbr in DeviceDataB02's collection with EditFlag NotRegistered, checks whether
        ''' its AbbrNo is referenced by the TSI setting or by fax forwarding. The flags are only
        ''' ever set to True here, never cleared, so a True set earlier stays. Any exception, for
        ''' example from a missing settings object, gives False.
        ''' </summary>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            Try
                Dim tsi As CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi

                Dim forwarder As CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
                For Each abbr As CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    If abbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                        If tsi.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToTsi = True
                        End If
                        If forwarder.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToForward = True
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region


        '6.4	【制約】シンプル認証とジョブアカウントの併用による問題
        '①	ドキュメントボックスにジョブが格納された状態でのシンプル認証変更の禁止
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            'Trackシンプル認証かをチェックする
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackAccount Then
                ' The result is True only when all of these hold: the simple authentication mode
                ' is TrackAccount, track mode is not combined with user authentication, the auth
                ' device feature is supported, and printer job store mode is on. Every other case
                ' gives False.
                Return False
            End If

            ' Track シンプル認証で、かつジョブとしてシンプル認証されるCST、CDの場合 

            ' ジョブアカウントも併用であれば認証を行い判断する。
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                Return False
            End If

            ' B6ではシンプル認証を行わない
            If Not isSupportAuthDevice() Then
                Return False
            End If

            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                Return True
            End If

            Return False

        End Function
#End Region

#End Region

#Region "Connect/Disconnect"

        ''' <summary>
        ''' 機器に対して接続を行う。
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function Connect(_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' The version lookup over HTTP and InitAppReq must both succeed before any request;
            ' each failure records its step name in m_LastErrorApi and returns False.
            If GetOpenApiVersionByHttp() = False Then
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If
            If InitAppReq() = False Then
                m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' Setting port
            If (m_Ssl = True) Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
            End If

            ' The admin password is escaped with SecurityElement.Escape so that characters such as
            ' < and & cannot break the XML.
            Dim appReqUrl As String = String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim doneOverwrite As Integer = 0
            Dim waitTime As Integer = 0

            Try

                myLogger.XmlLog("Connect_In", appReqUrl)
                ' Cleared before the request, so a failed connect does not leave an earlier
                ' session's key set.
                m_AuthKey = ""
                Dim resUrl As String = m_Req.Request("AppReqConfirmConnect", doneOverwrite, waitTime, appReqUrl)
                m_Response = resUrl
                myLogger.XmlLog("Connect_Out", m_Response)

                ' The empty Then branch means success falls through to the final True.
                If CMessageUtility.IsAck(resUrl, m_MessageNamespace) = True Then
                Else
                    m_Fault = CMessageUtility.GetFault(resUrl, m_MessageNamespace)
                    If m_Fault Is Nothing Then
                        ' If no fault can be read with the current namespace, parsing is retried
                        ' with m_MessageNamespace522.
                        m_Fault = CMessageUtility.GetFault(resUrl, m_MessageNamespace522)
                    End If
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Protected Function DisConnect() As Boolean
            Dim doneOverwrite As Integer = 0
            Dim waitTime As Integer = 0

            ' The request is built with the current m_AuthKey before the key is cleared; reversing
            ' that order would send an empty key. The key is cleared even when the device rejects
            ' the disconnect.
            Dim appReqUrl As String = String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>", m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))
            Try
                m_AuthKey = ""
                Dim resUrl As String = m_Req.Request("AppReqDisconnect", doneOverwrite, waitTime, appReqUrl)
                m_Response = resUrl

                If CMessageUtility.IsAck(resUrl, m_MessageNamespace) = True Then
                Else
                    m_Fault = CMessageUtility.GetFault(resUrl, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "Get"


        ''' <summary>
        ''' Queues read names, in the same order the parameterless overload calls them, for a caller
        ''' to run later; it always returns True. It also queues GetPanelPatternSetting, which the
        ''' parameterless overload does not call.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean
            'Auth
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")
            appNameList.Add("GetPublicUserAuthSetting")

            appNameList.Add("GetPanelPatternSetting")

            ' The collection is cleared when the names are queued, so the later queued reads start
            ' from an empty collection.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2")

            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")
            appNameList.Add("GetOperationLevelSetting")
            Return True
        End Function

        ''' <summary>
        ''' Authを取得する
        ''' </summary>
        ''' <returns></returns>
        Protected Function GetAuthData() As Boolean
            '3.	機器からのgetSettingの取得
            'Auth
            If GetAuthCapability() = False Then
                ' Runs the reads in a fixed order and stops at the first failure. LastError is set
                ' here only for the two counter reads; for other failures it is left to whatever
                ' the failing read set.
                Return False
            End If
            If GetDevicePermanentSetting_Authentication() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_AuthDevice() = False Then
                Return False
            End If
            If GetConfigFile() = False Then
                Return False
            End If
            If GetPublicUserAuthSetting() = False Then
                Return False
            End If

            ' Cleared just before the user reads, so they start from an empty collection, as the
            ' track collection does further down.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            If GetUserAuthSetting() = False Then
                Return False
            End If
            If GetUserCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            If GetUserAuthDataSelect() = False Then
                Return False
            End If
            If GetUserAuthDataSelectForCardType2() = False Then
                Return False
            End If

            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If GetTrackSetting() = False Then
                Return False
            End If
            If GetTrackCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If

            If GetOperationLevelSetting() = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Admin permanent settings are read right away, not queued, when m_IsReadedAdminSet is
        ''' false; network reads are queued through the list overload. Failures set GET_OPTION or
        ''' GET_NETWORKSETTING. GetAbbrPhoto is queued before the scan setting reads, whereas the
        ''' parameterless overload calls it last.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean
            '3.	機器からのgetSettingの取得

            appNameList.Add("GetAbbrConfiguration")
            ' The flag check skips reading again when an earlier step has already read the admin
            ' settings.
            If m_IsReadedAdminSet = False Then
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If m_IsReadedNetWorkSet = False Then
                If GetNetworkSetting(appNameList) = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            appNameList.Add("GetProgramPageName")
            appNameList.Add("GetProgramKeyConfiguration")

            appNameList.Add("GetDefault_Send")

            appNameList.Add("GetAbbr")
            appNameList.Add("GetGroupAbbr")
            appNameList.Add("GetProgramKey")
            appNameList.Add("GetAbbrSmime")
            appNameList.Add("GetProgramKeySmime")
            appNameList.Add("GetAbbrPhoto")
            'SendScanSetting
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")


            Return True
        End Function

        ''' <summary>
        ''' Usをす更新用のデータを取得する
        ''' </summary>
        ''' <returns></returns>
        Protected Function GetAddressData() As Boolean
            '3.	機器からのgetSettingの取得

            If GetAbbrConfiguration() = False Then
                ' Runs the address reads directly in a fixed order and stops at the first failure;
                ' only the admin and network steps set LastError here.
                Return False
            End If
            If m_IsReadedAdminSet = False Then
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If m_IsReadedNetWorkSet = False Then
                ' This calls the parameterless GetNetworkSetting, which performs the reads, not
                ' the list overload that only queues names.
                If GetNetworkSetting() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If GetProgramPageName() = False Then
                Return False
            End If
            If GetProgramKeyConfiguration() = False Then
                Return False
            End If

            If GetDefault_Send() = False Then
                Return False
            End If

            If GetAbbr() = False Then
                Return False
            End If
            If GetGroupAbbr() = False Then
                Return False
            End If
            If GetProgramKey() = False Then
                Return False
            End If
            If GetAbbrSmime() = False Then
                Return False
            End If
            If GetProgramKeySmime() = False Then
                Return False
            End If
            'SendScanSetting
            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_FileListStamp() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_HeaderFooterInf() = False Then
                Return False
            End If
            If GetAbbrPhoto() = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Appends 28 network and device information read names in a fixed order; it reads nothing
        ''' itself and always returns True.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As StringCollection) As Boolean
            'Network
            appNameList.Add("GetNetworkSetting_AppleTalk")
            appNameList.Add("GetNetworkSetting_Bonjour")
            appNameList.Add("GetNetworkSetting_Filtering")
            appNameList.Add("GetNetworkSetting_FtpClient")
            appNameList.Add("GetNetworkSetting_Ftpd")
            appNameList.Add("GetNetworkSetting_Ipp")
            appNameList.Add("GetNetworkSetting_Http")
            appNameList.Add("GetNetworkSetting_Ldap")
            appNameList.Add("GetNetworkSetting_Lpr")
            appNameList.Add("GetNetworkSetting_MailReceive")
            appNameList.Add("GetNetworkSetting_MailReceiveSmtp")
            appNameList.Add("GetNetworkSetting_MailSend")
            appNameList.Add("GetNetworkSetting_NetWare")
            appNameList.Add("GetNetworkSetting_NetworkFax")
            appNameList.Add("GetNetworkSetting_Ntp")
            appNameList.Add("GetNetworkSetting_OpenApi")
            appNameList.Add("GetNetworkSetting_RawPort")
            appNameList.Add("GetNetworkSetting_Slp")
            appNameList.Add("GetNetworkSetting_Smime")
            appNameList.Add("GetNetworkSetting_Snmp")
            appNameList.Add("GetNetworkSetting_TcpipGeneral")
            appNameList.Add("GetNetworkSetting_TcpSocket")
            appNameList.Add("GetNetworkSetting_WebService")
            appNameList.Add("GetNetworkSetting_WindowsNetwork")
            appNameList.Add("GetDeviceInfoDetail_WebDav") ' Dav 
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            appNameList.Add("GetNetworkSetting_AndroidPanel")
            Return True

        End Function
#End Region

#Region "BOX"

#End Region

    End Class
End Namespace
