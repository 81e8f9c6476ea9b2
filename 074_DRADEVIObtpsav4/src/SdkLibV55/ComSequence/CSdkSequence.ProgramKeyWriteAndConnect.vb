' Writes program keys, creates public boxes and reads user box lists on a device, and opens and
' closes the admin connection. It also fixes the order in which authentication and address data
' are read. Each device call follows the same path: build an XML request, log it, send it through
' m_Req.Request and keep the raw reply in m_Response. An acknowledged reply counts as success;
' otherwise the fault goes into m_Fault and GetOpenApiError is called. Every request after Connect
' carries the shared m_AuthKey, and writes also carry m_LockKey. The GetAuthData and
' GetAddressData pairs either list step names in order or run those steps directly.
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.SendSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.GlobalSettingInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Library
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV55.ComSequence


Partial Public MustInherit Class CSdkSequence
#Region "Mem"

    'Management Info(ivngAPI)

#End Region

#Region "Event"

#End Region

#Region "Address"

#Region "Program Key"

    ''' <summary>
    ''' Sends the keys one request at a time, in list order. The first rejected key ends the loop
    ''' with False, and keys acknowledged before it stay written because nothing undoes them. An
    ''' empty list sends nothing and returns True. A device without program key support is also
    ''' treated as success, with no request sent.
    ''' </summary>
    Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean

        '201024LX2010PP Insert
        If isSupportProgramKey() = False Then
            Return True
        End If

        Dim strDestination As String
        Dim isMachineAddress As Boolean = isMactAddress()

        Const noEntryStartNo As Integer = 0
        Const timeOut As Integer = 1000
        ' Boolean.ToString gives "False"/"True", so ToLower is applied when these are inserted,
        ' turning them into the lowercase "false"/"true" the XML body uses.
        Const bAuto As Boolean = False '<< False:登録済みのプログラムキーは自動で上書き(利用できない状態では追加不可)
        Const bOverWrite As Boolean = True '<< False:登録可能なプログラムキーの最大数を超えている時は追加不可

        Dim successKey As Integer = 0 'ack 応答数

        Dim CurrentNo As Integer = 0

        ' The progress text is sMsg1 followed by position and total; for a list of 3 keys, the
        ' second pass raises sMsg1 & "2/3".
        Dim sMsg1 As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
        Dim sMsg2 As String = "/" & CStr(pgList.Count)

        '進捗（通知状態)を通知 プログラムキーの書き込み 

        Dim pg As CProgramKey = Nothing
        Dim strRequest As String
        Dim strResponse As String
        Try
            For i As Integer = 0 To pgList.Count - 1
                RaiseEvent NowExcutingStatus(sMsg1 & CStr(i + 1) & sMsg2)
                pg = pgList.Item(i)

                '/*request num up*/
                CurrentNo += 1

                ' The destination fragment is built per key and inserted as-is at {4}, after
                ' LockKey, inside the request element.
                strDestination = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace, isMachineAddress)

                '登録
                strRequest = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>",
                                           m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower, m_LockKey, strDestination)
                myLogger.XmlLog("RegistProgramKey_In", strRequest)
                strResponse = m_Req.Request("AppReqSetProgramKey", noEntryStartNo, timeOut, strRequest)
                myLogger.XmlLog("RegistProgramKey_Out", strResponse)
                ' Only the latest reply is kept, so after a failure m_Response holds the rejecting
                ' reply.
                m_Response = strResponse

                '20061106 add
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    successKey += 1

                    log("RegistProgramKey", True, pg.Name)
                Else

                    ' The empty Catch stops a badly formed fault reply from reaching the outer
                    ' handler, so the key name is still logged below. If GetFault throws, m_Fault
                    ' keeps whatever value it already had.
                    Try
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim errorMessageDetail As String = ""
                    If m_Fault IsNot Nothing Then
                        errorMessageDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistProgramKey", False, pg.Name)
                    ' Returning inside the loop skips the remaining keys; the Finally block still
                    ' runs.
                    Return False
                End If

            Next

            Return True
        Catch ex As Exception
            ' Exceptions are logged with the fixed text "Exception" instead of a key name, because
            ' pg may not be set yet.
            log("RegistProgramKey", False, "Exception")
            Return False
        Finally
            If pg IsNot Nothing Then
                pg = Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' プログラムキーの上書き(UPDATE用)
    ''' </summary>
    ''' <param name="pgList">書き込むプログラムキーのリスト</param>
    ''' <returns>書き込み成功->True / 失敗->False</returns>
    ''' <remarks></remarks>
    Public Function WriteProgramKeyForUpdate(ByVal pgList As CProgramKeyCollection) As Boolean
        ' Only keys whose EditFlag is Appended are sent; all others are skipped. A rejected key is
        ' logged and the loop moves on, so the result is True even when some keys were refused,
        ' and False only when an exception escapes. Log entries use the same "RegistProgramKey"
        ' tag as the single-key write.
        If isSupportProgramKey() = False Then
            Return True
        End If

        Const noEntryStartNo As Integer = 0
        Const timeOut As Integer = 1000
        Const bAuto As Boolean = False '<< False:登録済みのプログラムキーは自動で上書き(利用できない状態では追加不可)
        Const bOverWrite As Boolean = True '<< False:登録可能なプログラムキーの最大数を超えている時は追加不可

        Dim successKey As Integer = 0
        Dim failKey As Integer = 0

        Dim pg As CProgramKey = Nothing
        Try
            Dim isMachineAddress As Boolean = isMactAddress()

            For i As Integer = 0 To pgList.Count - 1
                pg = pgList.Item(i)

                ' EditFlag is converted to the EEditFlag enum before the comparison; any value
                ' other than Appended means no request for that key.
                If CType(pg.EditFlag, DataObjectV55.Device.Common.CEnumDefine.EEditFlag) = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    failKey += 1

                    Dim programKeyMsg As String = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace, isMachineAddress)

                    '登録
                    Dim requestStr As String = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>",
                                                               m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower, m_LockKey, programKeyMsg)
                    myLogger.XmlLog("WriteProgramKeyForUpdate_In", requestStr)
                    Dim response As String = m_Req.Request("AppReqSetProgramKey", noEntryStartNo, timeOut, requestStr)
                    myLogger.XmlLog("WriteProgramKeyForUpdate_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        successKey += 1
                        log("RegistProgramKey", True, pg.Name)
                    Else

                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim errorMessageDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            errorMessageDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistProgramKey", False, pg.Name)
                    End If
                End If

            Next

            Return True
        Catch ex As Exception
            Return False
        Finally
            If pg IsNot Nothing Then
                pg = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' プログラムキーをパッケージで書き込む(UPDATE用)
    ''' </summary>
    ''' <param name="pgList">書き込むプログラムキーのリスト</param>
    ''' <returns>書き込み成功->True / 失敗->False</returns>
    ''' <remarks></remarks>
    Public Function WriteProgramKeyByPackage(ByVal pgList As CProgramKeyCollection) As Boolean
        ' Sends the whole list as one package upload: a serialized CAppReqSetPackageData request
        ' plus a CSV attachment file. The request carries this host's address and callback port in
        ' ReportInfo, with reporting set On. The returned ack only covers acceptance of the
        ' package, which is logged as "SetPackageData".
        If isSupportProgramKey() = False Then
            Return True
        End If

        Const noEntryStartNo As Integer = 0
        Const timeOut As Integer = 1000

        'パッケージデータ送信
        Dim succKey As Integer = 0
        Dim failKey As Integer = 0

        Dim appReq As New CAppReqSetPackageData
        Dim request As String
        Dim response As String
        Dim bStart As Boolean = True
        Dim errWarKeyList As New Hashtable
        Dim sData As New Hashtable

        ' The attachment path is unique per call (see getAttachFileName), and the Finally block
        ' deletes the file on every exit path, including the early return for empty data.
        Dim tmpAttachFileHost As String = getAttachFileName("tmppkgp0")
        Try
            appReq.OperatorInfo.AuthKey = m_AuthKey
            appReq.LockKey = m_LockKey
            appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
            appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
            appReq.ReportInfo.Address = m_MyAddress
            appReq.ReportInfo.PortNo = m_CurrentCallbackPort
            appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
            appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' The FileID is incremented before anything else is checked, so each call uses a new
            ' ID, even one that ends up sending nothing.
            m_FileID += 1
            appReq.FileID = m_FileID

            request = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' Writes the CSV to the attachment path and fills sData with the package contents;
            ' when sData comes back empty the method returns True without contacting the device.
            CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, tmpAttachFileHost, pgList, sData)

            If sData Is Nothing OrElse sData.Count = 0 Then
                Return True
            End If

            '送信
            myLogger.XmlLog("WriteProgramKeyByPackage_In", request)
            ' This overload of Request also takes the attachment path and bStart, which is always
            ' True here.
            response = m_Req.Request("AppReqSetPackageData", noEntryStartNo, timeOut, request, tmpAttachFileHost, bStart)
            myLogger.XmlLog("WriteProgramKeyByPackage_Out", response)
            m_Response = response

            ' Records the attachment path in the log before the file is deleted in Finally.
            myLogger.log(tmpAttachFileHost, "WriteProgramKeyByPackage_AttachmentFile", "")

            'テーブルへの追加
            errWarKeyList.Add("SetProgramKeyMsg", sData)
            ' The entry {"SetProgramKeyMsg" -> sData} is stored under the current FileID before
            ' the ack is checked, so a rejected package still leaves its entry in
            ' m_HashTableFileID.
            m_HashTableFileID(m_FileID) = errWarKeyList


            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                '開始成功
                log("SetPackageData", True, GetMessageResource("ProgramKey"))
            Else
                '開始失敗
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                ' Unlike the per-key writers, GetFault is not guarded here; if it throws, the
                ' outer Catch returns False without the failure log line.
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("ProgramKey"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            If File.Exists(tmpAttachFileHost) Then
                File.Delete(tmpAttachFileHost)
            End If
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Reads user boxes in pages of 100 into a freshly cleared UserBoxList, for at most 10 pages,
    ''' that is 1000 boxes. The loop stops once SetBoxList returns a count below 100. For example,
    ''' returns of 100, 100 and 50 end the loop after the third request. A non-ack reply on any page
    ''' returns False, keeping the boxes already added.
    ''' </summary>
    Public Function GetUserBoxList() As Boolean
        If isSupportBox() = False Then
            Return True
        End If

        Const boxListCount As Integer = 100 '１回に取得する件数

        Const timeOut As Integer = 1000

        Dim total As Integer

        Try

            m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()
            For i As Integer = 1 To 10
                ' Start is 1-based: page i asks from (i-1)*100+1, so i=3 gives Start 201 with
                ' Length 100.
                Dim request As String = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>", m_AuthKey, ((i - 1) * boxListCount + 1), boxListCount)
                Const noEntryStartNo As Integer = 0
                myLogger.XmlLog("GetUserBoxList_In", request)
                Dim response As String = m_Req.Request("AppReqGetUserBoxList", noEntryStartNo, timeOut, request)
                myLogger.XmlLog("GetUserBoxList_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    total = CMessageUtility.SetBoxList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If total < boxListCount Then
                        Exit For
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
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


    ''' <summary>
    ''' Public BOX 作成
    ''' </summary>
    ''' <returns>処理結果</returns>
    ''' <remarks>需要異常なければ、True を返す。</remarks>
    Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        '201024LX2010PP Insert
        If isSupportAbbr() = False Then
            Return True
        End If
        '201024LX2010PP Insert
        If isSupportBox() = False Then
            Return True
        End If

        ' Creates one public user box for each abbreviation that is Appended and in box send mode.
        ' The box is named from its BoxMode name, and the BoxID the device returns is written back
        ' onto that abbreviation. The first rejection ends the method with False. executedCount is
        ' set in Finally, so the caller receives the number of boxes created even after a failure
        ' or exception. Unsupported abbreviations or boxes return True with nothing created.
        Const noEntryStartNo As Integer = 0
        Const timeOut As Integer = 1000

        Dim bHasError As Boolean = True

        Dim bIsUpdating As Boolean = False

        Dim successAbbrNo As Integer = 0

        Try

            For i As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1

                Dim abbr As CAbbr = m_targetDevice.DeviceData.Address.AbbrCollection.Item(i)

                If abbr.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended AndAlso abbr.IsSendModeTypeBox() Then
                    ' Progress moves forward by dProgressValue for each qualifying abbreviation,
                    ' before its request is sent, so a rejected box has already been counted in
                    ' m_ProgressValue.
                    m_ProgressValue += dProgressValue
                    RaiseProgressEvent(m_ProgressValue)

                    ' The box name goes through ToSafeHtml before being placed in the XML; Auto is
                    ' true and OverWrite false in this request.
                    Dim request As String = _
                        String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>",
                                      m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(abbr.SendConfiguration.AddressInfo.BoxMode.Name), IIf(bIsUpdating, "", ""), abbr.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv)
                    myLogger.XmlLog("CreatePublicBoxForAbbr_In", request)
                    Dim response As String = m_Req.Request("AppReqCreateUserBox", noEntryStartNo, timeOut, request)
                    myLogger.XmlLog("CreatePublicBoxForAbbr_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        successAbbrNo += 1

                        ' The returned BoxID is stored on the abbreviation before logging, so the
                        ' log line shows the device-assigned ID.
                        Dim boxId As String = CMessageUtility.ExtractBoxID(response, m_MessageNamespace)
                        abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxId
                        log("CreatePublicBox", True, abbr.SendConfiguration.AddressInfo.BoxMode.BoxID)
                    Else

                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim errorMessageDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            errorMessageDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePublicBox", False, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                        Return False
                    End If

                    ' The test uses the index into the whole collection, not the number of boxes
                    ' created. The 500 ms pause therefore happens only after a qualifying
                    ' abbreviation at index 0, 20, 40 and so on.
                    If i Mod 20 = 0 Then
                        Threading.Thread.Sleep(500) '200 -> 500 PSA #10809
                    End If

                End If
            Next

            Return True
        Catch ex As Exception
            log("CreatePublicBox", False, "Exception")
            Return False
        Finally
            executedCount = successAbbrNo
        End Try
    End Function

    ''' <summary>
    ''' For every Modified abbreviation, marks it as linked when the TSI setting or the fax
    ''' forwarding setting refers to its AbbrNo. Flags are only ever set to True here, never
    ''' cleared, so an earlier True survives. Any exception gives False, with flags already set left
    ''' in place.
    ''' </summary>
    Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
        Try
            Dim tsiSetting As CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
            Dim forwardingSetting As CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

            For Each abbr As CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                If abbr.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    If tsiSetting.IsLinkedToAbbr(abbr.AbbrNo) Then
                        abbr.IsLinkedToTsi = True
                    End If
                    If forwardingSetting.IsLinkedToAbbr(abbr.AbbrNo) Then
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

    ''' <summary>
    ''' True only when all four hold: simple authentication is TrackAccount, track mode is without
    ''' user authentication, authentication devices are supported, and printer-job store mode is on.
    ''' Any other combination gives False.
    ''' </summary>
    Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then
            ''Track on
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False Then
                If isSupportAuthDevice() Then
                    ''Printerjob
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                        Return True
                    End If
                End If
            End If
        End If

        Return False
    End Function

    Private Function getAttachFileName(ByVal coreName As String) As String
        ' Produces m_DataFolder\core_host_random.txt, with the host address dots replaced by
        ' underscores. m_rnd.Next() adds a non-negative random number so repeated calls get
        ' different names.
        Dim ret As String = String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next())
        Return ret
    End Function

#Region "GetMember"
    ''' <summary>
    ''' Needs two preparation steps, run in order: reading the OpenAPI version over HTTP, then
    ''' InitAppReq. When either fails, its name goes into m_LastErrorApi and the method returns
    ''' False. The chosen port is then stored as SslPort or Port according to m_Ssl. Finally the
    ''' admin password is confirmed with AppReqConfirmConnect.
    ''' </summary>
    Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

        If Not GetOpenApiVersionByHttp() Then
            m_LastErrorApi = "GetOpenApiVersionByHttp"
            Return False
        End If

        If Not InitAppReq() Then
            m_LastErrorApi = "InitAppReq"
            Return False
        End If


        ' BEGIN STORY #9675
        If m_Ssl Then
            m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
            m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
        Else
            m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
            m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
        End If
        ' END STORY #9675

        Const bodyTemplate As String = "<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>"
        ' The template only uses {0}, so String.Format ignores the timeOut value passed to it.
        Const timeOut As Integer = 60

        ' SecurityElement.Escape replaces XML special characters in the password so it cannot
        ' break the request body.
        Dim appReqSequence As String = String.Format(bodyTemplate, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), timeOut)
        Dim response As String
        Const executeType As Integer = 0
        Const entryNum As Integer = 0

        Try
            ' The logged copy is formatted with "********" instead of the password, so the real
            ' password never reaches the XML log.
            myLogger.XmlLog("Connect_In", String.Format(bodyTemplate, "********", timeOut))
            ' The old key is cleared before the request, so a failed connect leaves no earlier
            ' session key in m_AuthKey.
            m_AuthKey = ""
            response = m_Req.Request("AppReqConfirmConnect", executeType, entryNum, appReqSequence)
            m_Response = response
            myLogger.XmlLog("Connect_Out", m_Response)

            '20061106 add
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

            Else
                '接続失敗
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Protected Function DisConnect() As Boolean

        Const bodyTemplate As String = "<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>"

        ' The body is built from the current m_AuthKey before the key is cleared below; reversing
        ' these steps would send an empty AuthKey.
        Dim appReqSequence As String = String.Format(bodyTemplate, m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))

        Const executeType As Integer = 0
        Const entryNum As Integer = 0
        Try
            m_AuthKey = ""

            'INFO GW対応 change ivngAPI to appReq
            Dim response As String = m_Req.Request("AppReqDisconnect", executeType, entryNum, appReqSequence)
            m_Response = response


            '20061106 add
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

            Else
                '切断失敗
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try


        Return True
    End Function
#End Region

#Region "GetExistData"
    ''' <summary>
    ''' Only queues step names in the same order the direct overload below runs them; no request is
    ''' sent and the result is always True. The user and track collections are cleared at the same
    ''' points, so the queued steps start from empty collections. This list includes
    ''' GetPanelPatternSetting, which the direct overload does not call.
    ''' </summary>
    Protected Function GetAuthData(ByRef appNameList As Specialized.StringCollection) As Boolean

        appNameList.Add("GetAuthCapability")
        appNameList.Add("GetDevicePermanentSetting_Authentication")
        appNameList.Add("GetDevicePermanentSetting_AuthDevice")
        appNameList.Add("GetConfigFile") 'MFP device check
        appNameList.Add("GetPublicUserAuthSetting")
        appNameList.Add("GetPanelPatternSetting")

        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
        appNameList.Add("GetUserAuthSetting")

        '20070201 UPDATE追加機能
        appNameList.Add("GetUserCounter")

        '認証デバイス
        appNameList.Add("GetUserAuthDataSelect")
        appNameList.Add("GetUserAuthDataSelectForCardType2")

        'トラック
        'GetTrackCollection
        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
        appNameList.Add("GetTrackSetting")

        '20070201 UPDATE追加機能
        appNameList.Add("GetTrackCounter")

        '操作制限設定情報取得
        appNameList.Add("GetOperationLevelSetting")

        Return True
    End Function

    ''' <summary>
    ''' Runs the authentication reads in a fixed order and stops at the first False. Only the two
    ''' counter steps set a specific LastError code here. UpdateCardTypeForMnvZeus5th runs only
    ''' after every read has succeeded.
    ''' </summary>
    Protected Function GetAuthData() As Boolean
        If Not Me.GetAuthCapability() Then
            Return False
        End If
        If Not Me.GetDevicePermanentSetting_Authentication() Then
            Return False
        End If
        If Not Me.GetDevicePermanentSetting_AuthDevice() Then
            Return False
        End If
        'MFP device check
        If Not Me.GetConfigFile() Then
            Return False
        End If
        If Not Me.GetPublicUserAuthSetting() Then
            Return False
        End If

        ' Cleared before GetUserAuthSetting, so a repeated read starts from an empty user
        ' collection.
        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

        If Not Me.GetUserAuthSetting() Then
            Return False
        End If

        '20070201 UPDATE追加機能
        If Not Me.GetUserCounter() Then
            LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
            Return False
        End If


        '認証デバイス
        If Not Me.GetUserAuthDataSelect() Then
            Return False
        End If
        If Not Me.GetUserAuthDataSelectForCardType2() Then
            Return False
        End If


        'トラック
        'GetTrackCollection
        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
        ' The track collection is likewise emptied just before GetTrackSetting fills it.
        If Not Me.GetTrackSetting() Then
            Return False
        End If

        '20070201 UPDATE追加機能
        If Not Me.GetTrackCounter() Then
            LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
            Return False
        End If


        '操作制限設定情報取得
        If Not Me.GetOperationLevelSetting() Then
            Return False
        End If

        Me.UpdateCardTypeForMnvZeus5th()

        Return True

    End Function


    ''' <summary>
    ''' Unlike the auth list, the admin permanent setting and network setting are read immediately
    ''' when their "already read" flags are False, instead of being queued. The network step
    ''' receives appNameList. A failure sets GET_OPTION or GET_NETWORKSETTING and stops with False,
    ''' leaving names added so far in the list.
    ''' </summary>
    Protected Function GetAddressData(ByRef appNameList As Specialized.StringCollection) As Boolean

        appNameList.Add("GetAbbrConfiguration")

        If Me.m_IsReadedAdminSet = False Then
            If GetAdminPermanentSetting() = False Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        If Me.m_IsReadedNetWorkSet = False Then
            If GetNetworkSetting(appNameList) = False Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
        End If

        'ProgrammedDestination
        appNameList.Add("GetProgramPageName")

        appNameList.Add("GetProgramKeyConfiguration")
        appNameList.Add("GetDefault_Send")

        'Addreess
        appNameList.Add("GetAbbr")

        appNameList.Add("GetGroupAbbr")
        appNameList.Add("GetProgramKey")

        appNameList.Add("GetAbbrSmime")
        appNameList.Add("GetProgramKeySmime")
        appNameList.Add("GetAbbrPhoto")

        'Scan
        appNameList.Add("GetDevicePermanentSetting_Scan")
        appNameList.Add("GetDevicePermanentSetting_FileListStamp")
        appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")

        '20070830 37912
        appNameList.Add("GetExternalCertificateInfo")
        appNameList.Add("GetExternalCertificateDetails")
        Return True
    End Function


    ''' <summary>
    ''' Runs the address, program key, S/MIME, scan and photo reads directly and stops at the first
    ''' failure. Admin and network settings are read first only when not yet read.
    ''' GetAdminPermanentSetting runs again at the end regardless of m_IsReadedAdminSet.
    ''' </summary>
    Protected Function GetAddressData() As Boolean

        If Me.GetAbbrConfiguration = False Then
            Return False
        End If


        If Me.m_IsReadedAdminSet = False Then
            If GetAdminPermanentSetting() = False Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        If Me.m_IsReadedNetWorkSet = False Then
            If GetNetworkSetting() = False Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
        End If

        'ProgrammedDestination
        If Me.GetProgramPageName = False Then Return False
        If Me.GetProgramKeyConfiguration = False Then Return False
        If Me.GetDefault_Send = False Then Return False

        'Addreess
        If Me.GetAbbr = False Then Return False
        If Me.GetGroupAbbr = False Then Return False
        If Me.GetProgramKey = False Then Return False

        If Me.GetAbbrSmime = False Then Return False
        If Me.GetProgramKeySmime = False Then Return False

        'Scan

        If Me.GetDevicePermanentSetting_Scan = False Then Return False
        If Me.GetDevicePermanentSetting_FileListStamp = False Then Return False
        If Me.GetDevicePermanentSetting_HeaderFooterInf = False Then Return False

        ' The photo read runs after the scan settings here, whereas the queued list puts
        ' GetAbbrPhoto before them.
        If Me.GetAbbrPhoto = False Then Return False

        '20070830 37912
        If Me.GetAdminPermanentSetting = False Then Return False
        Return True

    End Function

#End Region

End Class

End Namespace
