' Sends the device's OpenAPI XML requests for program keys, user boxes, public boxes for address
' entries, and opening and closing the connection, and builds ordered lists of read-request names.
' Each request method builds an XML string or a serialized object that carries m_AuthKey, plus
' m_LockKey for writes. It logs the request, sends it through m_Req.Request, keeps the raw reply
' in m_Response and tests it with CMessageUtility.IsAck. On a non-ack reply the methods fill
' m_Fault from the reply and call GetOpenApiError. Each Get*Data pair either runs its reads
' directly in a fixed order, stopping at the first failure, or appends the matching names to a
' StringCollection for later use. Connect checks the OpenAPI version over HTTP and runs InitAppReq
' before it sends its confirm request.
Option Strict On

Imports System.IO
Imports System.Threading
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger


Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

        '認証キー
        'ロックキー
        '取得したOpen API仕変番号保持
        'メッセージネームスペース保持

        ' エラー情報

#Region "Programkey"

        ''' <summary>
        ''' プログラムキーの通常書き込み
        ''' </summary>
        ''' <param name="pgList">書き込み対象のプログラムキーリスト</param>
        ''' <returns>成功：True</returns>
        ''' <history>
        ''' Issue-ID12506/No.10817-> #26の修正
        ''' </history>
        Public Function WriteProgramKeyForUpdate(ByVal pgList As DataObjectV41.Device.Address.CProgramKeyCollection) As Boolean

            ' When the device lacks program-key support, the method returns True without sending
            ' anything, so callers see an unsupported feature as success rather than failure.
            If (isSupportProgramKey() = False) Then Return True

            ' There are no retries, and the timeout is 1000 * 1000 = 1,000,000 ms, about 16.7
            ' minutes, for each single-key request.
            Const CONSTRETRY As Integer = 0
            Const CONSTTIMEOUT As Integer = 1000 * 1000
            ' These flags are written lower-cased into the request, giving <Auto>false</Auto> and
            ' <OverWrite>true</OverWrite> for every key sent.
            Dim REGISTER As Boolean = False
            Dim OVERRIDE As Boolean = True

            '   ログ用カウンタ
            Dim regCount As Integer = 0
            Dim regFailureCount As Integer = 0
            Dim overrideCount As Integer = 0
            Dim overrideFailureCount As Integer = 0
            Try
                ' Every key in the list is walked, but only those flagged Appended are sent, one
                ' request each; any other edit flag is skipped. An empty list sends nothing and
                ' returns True.
                For i As Integer = 0 To pgList.Count - 1
                    Dim prg As DataObjectV41.Device.Address.CProgramKey = pgList.Item(i)
                    If CType(prg.EditFlag, DataObjectV41.Device.Common.CEnumDefine.EEditFlag) = CEnumDefine.EEditFlag.Appended Then

                        regFailureCount += 1

                        ' The key's XML fragment is built with the message namespace and placed
                        ' verbatim after LockKey, so it must already be a well-formed element
                        ' sequence.
                        Dim prgMsg As String = CMessageUtility.GetProgramKeyMessage(prg, m_MessageNamespace)
                        Dim strRequest As String = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", m_AuthKey, REGISTER.ToString.ToLower, OVERRIDE.ToString.ToLower, m_LockKey, prgMsg)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_In", strRequest)
                        ' A rejected key does not stop the loop, and the next Appended key is
                        ' still sent.
                        Dim strResponse As String = m_Req.Request("AppReqSetProgramKey", CONSTRETRY, CONSTTIMEOUT, strRequest)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_Out", strResponse)
                        ' m_Response is overwritten on each pass, so after the loop it holds only
                        ' the reply for the last key sent.
                        m_Response = strResponse
                        If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then

                            regCount += 1

                            Me.log("RegistProgramKey", True, prg.Name)

                        Else
                            '   failure reason
                            Try
                                ' Fault parsing has its own Try, so an error reply that cannot be
                                ' parsed does not end the loop; in that case m_Fault keeps
                                ' whatever it held before.
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim detail As String = ""
                            If (m_Fault IsNot Nothing) Then
                                detail = m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("RegistProgramKey", False, prg.Name)
                        End If

                    End If
                Next
                ' The method returns True even when some keys were rejected, and those show only
                ' in the per-key log entries and in m_Fault. False comes only from an exception
                ' outside the inner Try.
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function
        ''' <summary>
        ''' パッケージによるプログラムキーの書き込み
        ''' </summary>
        ''' <returns>成功：True</returns>
        Public Function WriteProgramKeyByPackage(ByVal pgList As DataObjectV41.Device.Address.CProgramKeyCollection) As Boolean

            ' Like the per-key write, this returns True without sending anything when program keys
            ' are unsupported.
            If (isSupportProgramKey() = False) Then Return True

            Const CONSTRETRY As Integer = 0
            ' The timeout is 1000 ms, much shorter than the per-key write above, and there are no
            ' retries.
            Const CONSTTIMEOUT As Integer = 1000
            '   ログ用カウンタ
            Dim regCount As Integer = 0
            Dim regFailureCount As Integer = 0
            ' Report is passed to m_Req.Request together with the attachment. ReportInfo below
            ' gives the device m_MyAddress and m_CurrentCallbackPort.
            Dim Report As Boolean = True

            Dim objSetPackageData As New CAppReqSetPackageData
            ' The temporary CSV attachment path gets a random suffix from getAttachFileName. The
            ' Finally block deletes the file if it exists, on every exit path.
            Dim strAttachFileName As String = getAttachFileName("tmppkgp0")
            ' frameMsg is filled by MakeProgramPackageData. htSetIDMsgPkg wraps it under the key
            ' SetProgramKeyMsg so it can be stored against the file ID.
            Dim frameMsg As New System.Collections.Hashtable
            Dim htSetIDMsgPkg As New System.Collections.Hashtable
            Try
                With objSetPackageData
                    .OperatorInfo.AuthKey = m_AuthKey
                    .LockKey = m_LockKey
                    .RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                    .ReportInfo.Enable = CReportInfo.EnableEnum.On
                    .ReportInfo.Address = m_MyAddress
                    .ReportInfo.PortNo = m_CurrentCallbackPort
                    .Operation = CAppReqSetPackageData.OperationEnum.Add
                    .FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    .StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    ' m_FileID is incremented before use, so each package call takes a new ID. For
                    ' example, 4 becomes 5, and that same 5 later keys the entry in
                    ' m_HashTableFileID.
                    m_FileID += 1
                    .FileID = m_FileID
                End With

                ' The request header is the serialized CAppReqSetPackageData, and the key data
                ' travels only in the attachment file.
                Dim SetPackageDataMsg As String = CXmlSerializeUtility.GetSerializedXml _
                    (objSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                '   Create Attach File
                CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), _
                    m_ProductName, strAttachFileName, pgList, frameMsg)
                ' An empty or Nothing frameMsg means there is nothing to send. Returning True here
                ' still runs Finally, which removes any attachment already written, and the
                ' incremented m_FileID stays consumed.
                If (frameMsg Is Nothing OrElse frameMsg.Count = 0) Then
                    Return True    'Do not execute
                End If

                myLogger.XmlLog("WriteProgramKeyByPackage_In", SetPackageDataMsg)
                ' The serialized header and the attachment path go out in one request.
                Dim strResponse As String = m_Req.Request("AppReqSetPackageData", CONSTRETRY, CONSTTIMEOUT, SetPackageDataMsg, strAttachFileName, Report)
                myLogger.XmlLog("WriteProgramKeyByPackage_Out", strResponse)
                m_Response = strResponse

                myLogger.log(strAttachFileName, "WriteProgramKeyByPackage_AttachmentFile", "")
                htSetIDMsgPkg.Add("SetProgramKeyMsg", frameMsg)

                ' The frame table is stored under the file ID before the reply is checked, so a
                ' rejected package still leaves an entry. Assigning through the Hashtable indexer
                ' replaces any earlier entry with the same ID.
                m_HashTableFileID(m_FileID) = htSetIDMsgPkg

                If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                    Me.log("SetPackageData", True, GetMessageResource("ProgramKey"))
                Else
                    '   Error
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("ProgramKey"))
                    ' Unlike the per-key write, a rejected package makes the method return False.
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                '   delete attach file
                If (File.Exists(strAttachFileName)) Then

                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function

#End Region

#Region "私用領域ユーザBox情報取得"

        ''' <summary>
        ''' 私用領域ユーザBox情報取得
        ''' </summary>
        ''' <returns>成功：True</returns>
        ''' <remarks>
        '''     GetUserBoxList()による取得数に制限がある為10回まで繰り返し処理
        ''' </remarks>
        Public Function GetUserBoxList() As Boolean

            ' The method returns True without any request when the device lacks box support.
            If (isSupportBox() = False) Then Return True

            Const CONSTRETRY As Integer = 0
            Const CONSTTIMEOUT As Integer = 1000
            ' Boxes are read in pages of 100 for at most 10 pages, so at most 1000 boxes are
            ' fetched.
            Const LIMIT_PER_ACCESS As Integer = 100
            Dim strRequest As String
            Dim strResponse As String
            Dim tmpCount As Integer
            Try
                ' The list is cleared first so that SetBoxList adds only fresh results. If a later
                ' page fails, the list keeps the pages read before it.
                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()
                ' Offsets are 1-based: page j starts at (j-1)*100+1, so j=3 asks for Start 201
                ' with Length 100.
                For j As Integer = 1 To 10
                    '   Request Message
                    strRequest = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>", _
                                               m_AuthKey, (j - 1) * LIMIT_PER_ACCESS + 1, LIMIT_PER_ACCESS)
                    myLogger.XmlLog("GetUserBoxList_In", strRequest)
                    strResponse = m_Req.Request("AppReqGetUserBoxList", CONSTRETRY, CONSTTIMEOUT, strRequest)
                    myLogger.XmlLog("GetUserBoxList_Out", strResponse)
                    m_Response = strResponse
                    If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                        ' The value returned by SetBoxList is compared with the page size. A short
                        ' page ends the paging: for example, 37 after two full pages gives 237
                        ' boxes and no further request. A full tenth page also ends paging,
                        ' because the loop stops at 10.
                        tmpCount = CMessageUtility.SetBoxList(CStr(strResponse), CStr(Me.m_MessageNamespace), m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        If tmpCount < LIMIT_PER_ACCESS Then
                            Exit For
                        End If
                    Else
                        '   failure reason
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("GetUserBoxList", False)
                        ' The first rejected page logs a failure and returns False, and no further
                        ' pages are requested.
                        Return False
                    End If
                Next

                Me.log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                ' An exception is logged as the same failure entry as a rejected reply.
                Me.log("GetUserBoxList", False)
                Return False
            End Try
        End Function

#End Region

#Region "公用Box作成(アドレス帳種別が送信機能でタイプがBox)"

        ''' <summary>
        ''' 公用Box作成(アドレス帳種別が送信機能でタイプがBox)
        ''' </summary>
        ''' <param name="executedCount">実行数(out)</param>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, _
                                               Optional ByVal dProgressValue As Double = 0) As Boolean



            '************************************************************************************
            '   PreCondition
            '       Support AbbrBox
            '       Support Box
            '   PostCondition
            '       Success = mean nothing to do. Failure = mean Exist Box but Not else 
            If (isSupportAbbr() = False) Then Return True
            ' Both kinds of support are required. If either is missing, the method returns True
            ' before the Try, so the Finally does not run and executedCount keeps the value the
            ' caller passed in.
            If (isSupportBox() = False) Then Return True
            '************************************************************************************
            Const CONSTRETRY As Integer = 0
            ' There are no retries, and each box request may wait up to 1,000,000 ms.
            Const CONSTTIMEOUT As Integer = 1000 * 1000

            Dim Result As Boolean = True
            Dim OVERRIDE As Boolean = False

            Dim count As Integer = 0
            Try
                ' Only address entries flagged Appended whose send mode is Box get a new public
                ' box. Each request uses fixed Auto true and OverWrite false.
                For i As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                    Dim abbr As Address.CAbbr = m_targetDevice.DeviceData.Address.AbbrCollection.Item(i)
                    If CType(abbr.EditFlag, CEnumDefine.EEditFlag) = CEnumDefine.EEditFlag.Appended _
                        AndAlso abbr.IsSendModeTypeBox = True Then

                        ' Progress rises by dProgressValue for each qualifying entry before its
                        ' request is sent. With the default 0, the event still fires but the value
                        ' does not change.
                        m_ProgressValue += dProgressValue
                        RaiseProgressEvent(m_ProgressValue)

                        '   Request Message
                        Dim strRequest As String = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name></BoxInfo></AppReqCreateUserBox>", _
                                        m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(abbr.SendConfiguration.AddressInfo.BoxMode.Name))
                        myLogger.XmlLog("CreatePublicBoxForAbbr_In", strRequest)
                        Dim strResponse As String = m_Req.Request("AppReqCreateUserBox", CONSTRETRY, CONSTTIMEOUT, strRequest)
                        myLogger.XmlLog("CreatePublicBoxForAbbr_Out", strResponse)
                        m_Response = strResponse
                        If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                            count += 1
                            ' On an ack, the box ID assigned by the device is written back onto
                            ' the entry's box mode, so the in-memory entry carries the new box's
                            ' ID.
                            Dim newBoxID As String = CMessageUtility.ExtractBoxID(strResponse, m_MessageNamespace)
                            abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = newBoxID
                            Me.log("CreatePublicBox", True, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim detail As String = ""
                            If (m_Fault IsNot Nothing) Then
                                detail = m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("CreatePublicBox", False, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                            ' Unlike the program-key loop, the first rejected box stops the whole
                            ' run and returns False. Boxes created before it remain counted,
                            ' because Finally copies count into executedCount.
                            Return False
                        End If
                        ' The 500 ms pause depends on the collection index, not on how many boxes
                        ' were created. A qualifying entry at index 0, 20, 40 and so on is
                        ' followed by a pause, while one at index 7 is not.
                        If (i Mod 20 = 0) Then
                            Thread.Sleep(500)
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Me.log("CreatePublicBox", False, "Exception")
                Return False
            Finally
                ' executedCount gets the number of acknowledged creations on success, on rejection
                ' and on exception alike.
                executedCount = count
            End Try
        End Function
#End Region

#Region "アドレス帳別名更新(TSIへのリンク情報とFORWARD情報のコンバート)"

        ''' <summary>
        ''' アドレス帳別名更新(TSIへのリンク情報とFORWARD情報のコンバート)
        ''' </summary>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean

            ' This method sends no device request; it only sets flags on entries already held in
            ' memory.
            Try
                Dim tsiSetting As AdminSetting.Permanent.CTsi =
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi

                Dim forwardingSetting As AdminSetting.Permanent.Parameter.CForwarding =
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

                ' Only entries flagged Modified are examined. The two link flags are set to True
                ' here and never cleared, so an entry that is already linked stays linked.
                For Each abbr As CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    If CEnumDefine.EEditFlag.Modified = abbr.EditFlag Then
                        ' TSI and forwarding links are checked separately, so one entry can be
                        ' marked for both.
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

#Region "Common"

        ''' <summary>
        ''' ジョブボックスモード設定状態とトラックモードの認証状態が
        ''' 競合する設定でないかをチェック
        ''' </summary>
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            ' ジョブボックスモードとトラックモードの使用可否チェック
            ' [ジョブボックスモードA使用可]かつ
            ' [トラックモードA使用可]かつ
            ' [デバイス認証設定A有効]
            If Not Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                ' A conflict needs all four conditions: the simple mode is TrackAccount, the track
                ' mode does not use user authentication, the device supports auth devices, and
                ' printer-job store mode is on. The first check that fails returns False.
                Return False
            End If

            ' ユーザー認証併用のトラックモードなら競合しない
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication() Then Return False

            ' ジョブBOXをサポートしていないならOK
            If Not Me.isSupportAuthDevice() Then Return False

            ' Printer-Job機能 ON
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode() Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' 添付ファイル名の自動生成
        ''' </summary>
        Private Function getAttachFileName(ByVal coreName As String) As String
            ' The name joins the data folder, the core name, the host address with dots replaced
            ' by underscores, and a non-negative random Int32. For example, core tmppkgp0 with
            ' host a.b gives tmppkgp0_a_b_<n>.txt, and uniqueness rests only on the random number.
            Return String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", coreName, Me.m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next)
        End Function

        ''' <summary>
        ''' 装置との初期交渉
        ''' </summary>
        ''' <returns>成功：True</returns>
        Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' The version check and InitAppReq come first. Either failure stores that step's name
            ' in m_LastErrorApi and returns before any connect request is sent.
            If Not Me.GetOpenApiVersionByHttp() Then
                Me.m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If
            If Not Me.InitAppReq() Then
                Me.m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' Only one port field is written: SslPort when SSL is on, otherwise Port, and both get
            ' m_Port. The other field keeps its previous value.
            If Me.m_Ssl Then
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                Me.m_DeviceManagementInfo.OpenApiInfo.SslPort = Me.m_Port
            Else
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                Me.m_DeviceManagementInfo.OpenApiInfo.Port = Me.m_Port
            End If

            '   OpenAPI Request
            Dim strRequest As String = String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", _
                                                     System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)

            ' Both connect and disconnect pass 0 for the retry count and the timeout, unlike the
            ' data requests above.
            Dim CONSTRETRY As Integer = 0
            Dim CONSTTIMEOUT As Integer = 0

            Try

                ' The logged copy puts asterisks in place of the password. The real request
                ' escapes it with SecurityElement.Escape so that characters such as & and < remain
                ' valid inside the XML.
                Dim strRequestForLog As String = String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", "********")
                myLogger.XmlLog("Connect_In", strRequestForLog)
                ' m_AuthKey is emptied before the confirm request is sent.
                m_AuthKey = ""
                Dim strResponse As String = m_Req.Request("AppReqConfirmConnect", CONSTRETRY, CONSTTIMEOUT, strRequest)
                m_Response = strResponse
                myLogger.XmlLog("Connect_Out", m_Response)

                '   xmlチェック
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then

                Else

                    ' A rejected connect fills m_Fault and returns False but leaves m_LastErrorApi
                    ' unchanged, as does an exception below.
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)

                    GetOpenApiError()

                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False
            End Try
        End Function

        ''' <summary>
        ''' 装置との交渉終了
        ''' </summary>
        ''' <returns>成功：True</returns>
        Protected Function DisConnect() As Boolean

            ' Like Connect, this passes 0 for the retry count and the timeout.
            Dim CONSTRETRY As Integer = 0
            Dim CONSTTIMEOUT As Integer = 0

            '   OpenAPI Request
            Dim strRequest As String = String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>", _
                                                     m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))

            Try
                ' The request string was built before this line, so the disconnect still carries
                ' the current key. The field is emptied even if the request then fails.
                m_AuthKey = ""

                Dim strResponse As String = m_Req.Request("AppReqDisconnect", CONSTRETRY, CONSTTIMEOUT, strRequest)
                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then

                Else

                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()

                    ' A rejected disconnect fills m_Fault and returns False; an exception returns
                    ' False without setting m_Fault.
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#Region "Get AuthData"

        ''' <summary>
        ''' 認証情報取得
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean
            ' Names are appended in the same order that GetAuthData() runs its reads. The user and
            ' track collections are cleared at the same points, so building the list already
            ' discards the current users and tracks before anything is fetched.
            appNameList.Add("GetAuthCapability") '認証デバイス種別と個数の取得 
            appNameList.Add("GetDevicePermanentSetting_Authentication") '本体設定書込優先の設定の取得 
            appNameList.Add("GetDevicePermanentSetting_AuthDevice") '認証関連の本体登録情報の取得 
            appNameList.Add("GetPublicUserAuthSetting") '認証関連のデバイス毎設定の取得 
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            appNameList.Add("GetUserAuthSetting") 'ユーザー認証情報の取得 
            appNameList.Add("GetUserCounter") '個人毎カウンタの取得 
            appNameList.Add("GetUserAuthDataSelect") 'ユーザー単位の認証カード情報の取得 
            appNameList.Add("GetUserAuthDataSelectForCardType2") 'ユーザー単位の認証カード情報の取得[val2]
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting") 'トラック情報の取得 
            appNameList.Add("GetTrackCounter") 'トラック情報毎のカウンタ単位の設定の取得 
            appNameList.Add("GetOperationLevelSetting") '認証オペレーションレベルの取得
            Return True
        End Function

        ''' <summary>
        ''' Each auth read runs in turn, and the first failure ends the sequence. Only the
        ''' user-counter and track-counter failures set LastError here.
        ''' </summary>
        Protected Function GetAuthData() As Boolean
            'AppReq内でUserCounterを取得する場合がある場合 認証情報取得するように修正
            If (GetAuthCapability() = False) Then

                Return False
            End If

            If (GetDevicePermanentSetting_Authentication() = False) Then

                Return False
            End If

            If (GetDevicePermanentSetting_AuthDevice() = False) Then

                Return False
            End If

            If (GetPublicUserAuthSetting() = False) Then

                Return False
            End If

            ' Users are cleared just before GetUserAuthSetting, so a failure in the four earlier
            ' reads leaves the previous users in place.
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            If (GetUserAuthSetting() = False) Then

                Return False
            End If

            If (GetUserCounter() = False) Then
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            If (GetUserAuthDataSelect() = False) Then

                Return False
            End If

            If (GetUserAuthDataSelectForCardType2() = False) Then
                Return False
            End If

            ' Tracks are cleared only after every user read has succeeded.
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If (GetTrackSetting() = False) Then

                Return False
            End If

            If (GetTrackCounter() = False) Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER

                Return False
            End If

            If (GetOperationLevelSetting() = False) Then

                Return False
            End If

            Return True
            '   Issueへの依存情報　private property GetAuthData以外　他モジュールから呼ばれる。

        End Function
#End Region

#Region "Get AddressData"
        ''' <summary>
        ''' Admin and network settings are not queued by name. Admin settings are read immediately,
        ''' and the network names are appended through GetNetworkSetting(list), each only when its
        ''' flag shows it has not been read yet.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean
            'GroupAbbr取得AppReqがAbbr取得前にIssueされるよう修正
            appNameList.Add("GetAbbrConfiguration") 'アドレス帳仕様取得 
            'Admin情報を見てLDAP機能があるかどうか判定するため 先にIssue
            If (m_IsReadedAdminSet = False) Then
                ' A failure here returns False with GET_OPTION, and the list already holds
                ' GetAbbrConfiguration.
                If (GetAdminPermanentSetting() = False) Then
                    'Issue時に実行してる
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            'NetLDAP情報がメール宛先仕様取得前に必要ため,メール宛先仕様をメール通知仕様と交換 
            If (m_IsReadedNetWorkSet = False) Then
                ' When this branch runs, the network names are appended between the configuration
                ' name and the program-key names.
                If (GetNetworkSetting(appNameList) = False) Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            appNameList.Add("GetProgramPageName") 'プログラムキー名称の取得 
            appNameList.Add("GetProgramKeyConfiguration") 'プログラムキー仕様取得 
            appNameList.Add("GetDefault_Send") 'ファクス・スキャンのデフォルト設定(個人)の取得 
            ' GetAbbr comes before GetGroupAbbr both in this list and in the direct read sequence.
            appNameList.Add("GetAbbr") 'アドレス帳(1000件)の取得 
            appNameList.Add("GetGroupAbbr") 'グループの取得 
            appNameList.Add("GetProgramKey") 'プログラムキー(200件)の取得 
            appNameList.Add("GetAbbrSmime") 'アドレス帳_メールアドレス単位証明書設定の取得 
            appNameList.Add("GetProgramKeySmime") 'プログラムキー_メールアドレス単位証明書設定の取得 
            ' In this list GetAbbrPhoto comes before the three permanent-setting reads, while
            ' GetAddressData() runs it last.
            appNameList.Add("GetAbbrPhoto")
            appNameList.Add("GetDevicePermanentSetting_Scan") 'スキャンの設定(管理者)を取得する 
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")

            Return True
        End Function

        ''' <summary>
        ''' The reads run directly in a fixed order, and the first failure returns False. Only the
        ''' admin and network branches set LastError here.
        ''' </summary>
        Protected Function GetAddressData() As Boolean
            'GroupAbbr取得AppReqがAbbr取得前にIssueされるよう修正
            If (GetAbbrConfiguration() = False) Then

                Return False
            End If

            'Admin情報を見てLDAP機能があるかどうか判定するため 先にIssue
            If (m_IsReadedAdminSet = False) Then
                If (GetAdminPermanentSetting() = False) Then
                    'Issue時に実行してる
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            'NetLDAP情報がメール宛先仕様取得前に必要ため,メール宛先仕様をメール通知仕様と交換 
            If (m_IsReadedNetWorkSet = False) Then
                ' The direct network read runs all 25 reads at once, and the read flags decide
                ' whether it is skipped.
                If (GetNetworkSetting() = False) Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If

            If (GetProgramPageName() = False) Then 'プログラムキー名称の取得 
                Return False
            End If
            If (GetProgramKeyConfiguration() = False) Then 'プログラムキー仕様取得 
                Return False
            End If

            If (GetDefault_Send() = False) Then 'ファクス・スキャンのデフォルト設定(個人)の取得 
                Return False
            End If

            ' The address entries are read before the groups and program keys that follow.
            If (GetAbbr() = False) Then 'アドレス帳(1000件)の取得 
                Return False
            End If
            If (GetGroupAbbr() = False) Then 'グループの取得 
                Return False
            End If
            If (GetProgramKey() = False) Then 'プログラムキー(200件)の取得 
                Return False
            End If
            If (GetAbbrSmime() = False) Then 'アドレス帳_メールアドレス単位証明書設定の取得 
                Return False
            End If
            If (GetProgramKeySmime() = False) Then 'プログラムキー_メールアドレス単位証明書設定の取得 
                Return False
            End If

            If (GetDevicePermanentSetting_Scan() = False) Then 'スキャンの設定(管理者)を取得する
                Return False
            End If
            If (GetDevicePermanentSetting_FileListStamp() = False) Then 'FileList取得
                Return False
            End If
            If (GetDevicePermanentSetting_HeaderFooterInf() = False) Then
                Return False
            End If
            If (GetAbbrPhoto() = False) Then

                Return False
            End If

            Return True
        End Function
#End Region

#Region "Get SystemData"
        ''' <summary>
        ''' One name is appended per network area, plus the WebDav detail read, in the same order
        ''' that GetNetworkSetting() uses.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As StringCollection) As Boolean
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
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            Return True
        End Function

        ''' <summary>
        ''' The 25 reads run in the same order as the name list, and any failure skips the rest.
        ''' Every failure logs the same GetNetworkSetting entry, so the log does not show which area
        ''' failed.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean
            If (GetNetworkSetting_AppleTalk() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Bonjour() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Filtering() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_FtpClient() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Ftpd() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Ipp() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Http() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Ldap() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Lpr() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_MailReceive() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_MailReceiveSmtp() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_MailSend() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_NetWare() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_NetworkFax() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Ntp() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_OpenApi() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_RawPort() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Slp() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Smime() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_Snmp() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_TcpipGeneral() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_TcpSocket() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_WebService() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If
            If (GetNetworkSetting_WindowsNetwork() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If

            If (GetDeviceInfoDetail_WebDav() = False) Then
                Me.log("GetNetworkSetting", False)
                Return False
            End If

            ' Success is logged once, only after all 25 reads have succeeded.
            Me.log("GetNetworkSetting", True)
            Return True
        End Function
#End Region

#End Region

    End Class
End Namespace
