' Sends program keys, user-box queries, box creation and connect/disconnect requests to a device
' through m_Req, and builds or runs the ordered read steps for authentication and address data.
' Every request method follows the same path: check the capability, format or serialize the XML,
' log it, send it, keep the raw reply in m_Response, then on a non-ack parse the fault into
' m_Fault and call GetOpenApiError. The methods share the session fields m_AuthKey, m_LockKey,
' m_MessageNamespace, m_targetDevice, m_FileID and m_HashTableFileID. Connect runs
' GetOpenApiVersionByHttp and InitAppReq before its first request, so that setup must succeed
' before any request is sent. GetAuthData and GetAddressData each have two overloads: one appends
' step names to a list, and the other runs the steps in order and stops at the first failure.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Collections.Generic

Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"


#End Region

#Region "UserDataInit"

        ''' <summary>
        ''' Sends one AppReqSetProgramKey per entry, in list order, and raises NowExcutingStatus
        ''' before each one. It stops at the first non-ack and returns False, so keys already
        ''' accepted stay on the device and later keys are never sent. It returns True when the
        ''' device lacks program-key support, when every key is acked, or when the list is empty.
        ''' </summary>
        Public Function RegistProgramKey(ByVal pgList As DataObjectV65.Device.Address.CProgramKeyCollection) As Boolean
            'Get機能が存在しない場合
            If isSupportProgramKey() = False Then
                Return True
            End If

            ' Computed once so that every key body in the loop is built with the same flag by
            ' GetProgramKeyMessage.
            Dim isMact As Boolean = isMactAddress()

            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            ' Passed with zero retries to m_Req.Request for every key. Each key is a separate
            ' request with this timeout.
            Dim nTimeout As Integer = 1000

            Dim bAuto As Boolean = False
            ' Boolean.ToString gives "False"/"True", so ToLower is applied when formatting to
            ' produce the XML literals "false" and "true" in CreateCondition.
            Dim bOverWrite As Boolean = True
            Dim nAckCount = 0
            Dim nExecutedCount = 0

            Dim progKeyObject As DataObjectV65.Device.Address.CProgramKey

            Const msg = "SetProgramKeyMsg"
            Dim msgResource = Logger.CResourceUtility.GetResourceMessage(msg)
            ' Combined with the resource text and the 1-based index, so the third of ten keys
            ' reports the message followed by "3/10".
            Dim progCntStr As String = "/" & pgList.Count

            Try
                For i As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(msgResource & CStr(i + 1) & progCntStr)

                    progKeyObject = pgList(i)

                    nExecutedCount = nExecutedCount + 1

                    ' Placeholders: {0} auth key, {1} Auto, {2} OverWrite, {3} lock key, and {4}
                    ' the key body XML, which is inserted verbatim without escaping.
                    Const SetProgramConditionXml As String = "<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>"
                    Dim ProgramKeyConfigurationXml = Utility.CMessageUtility.GetProgramKeyMessage(progKeyObject, m_MessageNamespace, isMact)

                    Dim strRequest As String = String.Format(SetProgramConditionXml, m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower, m_LockKey, ProgramKeyConfigurationXml)
                    myLogger.XmlLog("RegistProgramKey_In", strRequest)
                    Dim strResponse As String = m_Req.Request("AppReqSetProgramKey", nRetryCount, nTimeout, strRequest)
                    myLogger.XmlLog("RegistProgramKey_Out", strResponse)
                    ' Keeps the most recent raw reply so callers can inspect it after the method
                    ' returns.
                    m_Response = strResponse

                    If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        nAckCount += 1
                        log("RegistProgramKey", True, progKeyObject.Name)
                    Else
                        Dim Fault As Data.CFault = Nothing
                        ' Parsing is guarded so that an unreadable fault still leads to the log
                        ' entry and the False return. m_Fault is not reset first, so if GetFault
                        ' throws it keeps whatever it held before.
                        Try
                            m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errorDetails As String = ""
                        If m_Fault IsNot Nothing Then
                            errorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistProgramKey", False, progKeyObject.Name)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                log("RegistProgramKey", False, "Exception")
                Return False
            Finally
                progKeyObject = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ProgramKey情報をApplicationに登録する
        ''' </summary>
        Public Function WriteProgramKeyForUpdate(ByVal pgList As DataObjectV65.Device.Address.CProgramKeyCollection) As Boolean
            'Get機能が存在しない場合
            If isSupportProgramKey() = False Then
                Return True
            End If

            ' Only keys whose EditFlag is Registered are sent. Unlike RegistProgramKey, a rejected
            ' key is logged and the loop goes on to the next key. The method returns True after
            ' the loop even if some keys were rejected; only an exception yields False. No
            ' progress event is raised, and log entries use the RegistProgramKey name.
            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 1000

            Dim bAuto As Boolean = False
            Dim bOverWrite As Boolean = True
            Dim nAckCount = 0
            Dim nExecutedCount = 0

            Dim progKeyObject As DataObjectV65.Device.Address.CProgramKey

            Try
                ' Called inside the Try here, so an exception from it makes the method return
                ' False.
                Dim isMact As Boolean = isMactAddress()
                For i As Integer = 0 To pgList.Count - 1
                    progKeyObject = pgList(i)

                    ' For example, a list of five keys with two marked Registered produces exactly
                    ' two requests.
                    If progKeyObject.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        nExecutedCount = nExecutedCount + 1
                        Const SetProgramConditionXml As String = "<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>"
                        Dim ProgramKeyConfigurationXml = Utility.CMessageUtility.GetProgramKeyMessage(progKeyObject, m_MessageNamespace, isMact)

                        Dim strRequest As String = String.Format(SetProgramConditionXml, m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower, m_LockKey, ProgramKeyConfigurationXml)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_In", strRequest)
                        Dim strResponse As String = m_Req.Request("AppReqSetProgramKey", nRetryCount, nTimeout, strRequest)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_Out", strResponse)
                        m_Response = strResponse

                        If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            nAckCount += 1
                            log("RegistProgramKey", True, progKeyObject.Name)
                        Else
                            Dim Fault As Data.CFault = Nothing
                            Try
                                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errorDetails As String = ""
                            If m_Fault IsNot Nothing Then
                                errorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            ' Unlike RegistProgramKey, there is no return here, so the remaining
                            ' Registered keys are still attempted.
                            log("RegistProgramKey", False, progKeyObject.Name)
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                progKeyObject = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Method ini adalah proses Memasukkan Program Key Into Device
        ''' </summary>
        Public Function WriteProgramKeyByPackage(ByVal pgList As DataObjectV65.Device.Address.CProgramKeyCollection) As Boolean
            'SetPackageをサポートしない場合
            If isSupportProgramKey() = False Then
                Return True
            End If

            ' Sends the whole list as one AppReqSetPackageData request with a CSV attachment
            ' instead of one request per key. ReportInfo points the device back at m_MyAddress and
            ' m_CurrentCallbackPort. The condition table from packaging is stored in
            ' m_HashTableFileID under the request's file ID.
            Dim appReqSetPackageData As Utility.Message.CAppReqSetPackageData

            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 1000

            Dim nAckCount = 0
            Dim nExecutedCount = 0
            Dim bIsAttachedFile As Boolean = True

            appReqSetPackageData = New Utility.Message.CAppReqSetPackageData

            ' The path has a random numeric suffix, so repeated calls write to different temporary
            ' files. The Finally block deletes the file.
            Dim attachFileAddress As String = getAttachFileName("tmppkgp0")
            Dim conditionTable As New Hashtable
            Dim conditionRoot As New Hashtable

            Try
                appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                appReqSetPackageData.LockKey = m_LockKey

                appReqSetPackageData.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramKey
                appReqSetPackageData.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                appReqSetPackageData.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                appReqSetPackageData.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                appReqSetPackageData.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' Incremented before serialization so that each package request carries a new
                ' FileID. The same value keys the m_HashTableFileID entry stored after sending.
                m_FileID = m_FileID + 1
                appReqSetPackageData.FileID = m_FileID

                ' Serialized only from appReqSetPackageData, so the request XML is fixed before
                ' the attachment is written and does not depend on its contents.
                Dim strRequest As String = Utility.CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the CSV to attachFileAddress and fills conditionTable. If the table comes
                ' back empty, the method returns True without sending anything, and Finally still
                ' removes any file that was written.
                Utility.CMessageUtility.MakeProgramPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, attachFileAddress, pgList, conditionTable)
                If conditionTable Is Nothing OrElse conditionTable.Count = 0 Then
                    Return True
                End If
                myLogger.XmlLog("WriteProgramKeyByPackage_In", strRequest)
                ' The attachment path and flag make m_Req send the CSV along with the XML body.
                Dim strResponse As String = m_Req.Request("AppReqSetPackageData", nRetryCount, nTimeout, strRequest, attachFileAddress, bIsAttachedFile)
                myLogger.XmlLog("WriteProgramKeyByPackage_Out", strResponse)
                m_Response = strResponse
                myLogger.log(attachFileAddress, "WriteProgramKeyByPackage_AttachmentFile", "")
                ' Stored before the ack check, so the entry for this FileID is registered even
                ' when the device rejects the package.
                conditionRoot.Add("SetProgramKeyMsg", conditionTable)
                m_HashTableFileID(m_FileID) = conditionRoot

                If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKey"))
                Else
                    ' Not wrapped in its own Try as in the per-key methods, so a parse failure
                    ' here falls to the outer Catch and returns False.
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Runs on every exit path, including the early True return and exceptions, so no
                ' temporary file is left behind.
                If System.IO.File.Exists(attachFileAddress) Then
                    System.IO.File.Delete(attachFileAddress)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Get○○を行った後の情報の処理
        ''' </summary>
        ''' <remarks>ボックス情報の取得した情報をで設定します。</remarks>
        Public Function GetUserBoxList() As Boolean
            'Get機能が存在しない場合
            If isSupportBox() = False Then
                Return True
            End If

            ' Fetches the device's functional user boxes in pages of 100 offsets into UserBoxList,
            ' which is cleared first so the result replaces earlier contents. A failure part-way
            ' leaves the pages already read in the list.
            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 1000
            Dim nObtainCount As Integer = 100
            Dim nSetCount As Integer

            Try
                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()

                Dim pageCnt As Integer = 1
                Do
                    Const GetBoxConditionXml As String = "<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>"
                    ' Start is 1-based: page 1 asks for 1..100, and page 3 asks from Start =
                    ' (3-1)*100+1 = 201.
                    Dim strRequest As String = String.Format(GetBoxConditionXml, m_AuthKey, (pageCnt - 1) * nObtainCount + 1, nObtainCount)
                    myLogger.XmlLog("GetUserBoxList_In", strRequest)
                    Dim strResponse As String = m_Req.Request("AppReqGetUserBoxList", nRetryCount, nTimeout, strRequest)
                    myLogger.XmlLog("GetUserBoxList_Out", strResponse)
                    m_Response = strResponse
                    If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        ' SetBoxList adds the parsed boxes to the device list and returns how many
                        ' it added, which decides whether another page is needed.
                        nSetCount = Utility.CMessageUtility.SetBoxList(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' A short page ends the loop. With 250 boxes the pages return 100, 100 and
                        ' 50, so three requests are made. With exactly 200, a third request
                        ' returning 0 ends it.
                        If nSetCount < nObtainCount Then
                            'All data was gotten
                            Exit Do
                        Else
                            'Gotten same count as obtain size
                            'Try to get next list
                        End If
                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserBoxList", False)
                        Return False
                    End If
                    pageCnt += 1
                Loop While pageCnt <= 10

                log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                log("GetUserBoxList", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Creates public user boxes for abbreviations that send to a box.
        ''' </summary>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            'Get機能が存在しない場合
            If isSupportAbbr() = False Then
                Return True
            End If
            'Boxをサポートしない場合
            If isSupportBox() = False Then
                Return True
            End If

            ' Creates a public user box for each address entry that is Appended and uses box send
            ' mode. On ack, the box ID extracted from the reply is written back into that entry's
            ' BoxMode.BoxID. The first rejection returns False. executedCount receives the ack
            ' count in Finally, so the caller learns how many boxes were created even after a
            ' failure or exception.
            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 1000

            Dim IsExistAddress As Boolean = True
            Dim IsOverwrite As Boolean = False
            Dim nAckCount = 0
            Dim nExecutedCount = 0

            Try
                For i As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                    Dim objAbbr As DataObjectV65.Device.Address.CAbbr = m_targetDevice.DeviceData.Address.AbbrCollection(i)

                    'Sequence yang diubah adalah yang diedit saja
                    If objAbbr.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended AndAlso objAbbr.IsSendModeTypeBox() Then

                        ' The progress value advances by dProgressValue for each qualifying entry
                        ' before its request, not for every entry in the collection.
                        m_ProgressValue += dProgressValue
                        RaiseProgressEvent(m_ProgressValue)

                        nExecutedCount = nExecutedCount + 1
                        Const CreateUserBoxXml As String = "<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>"

                        ' The box name goes through ToSafeHtml so that markup characters in it
                        ' cannot break the XML. The template sets Auto true and OverWrite false.
                        Dim strRequest As String = String.Format(CreateUserBoxXml, m_AuthKey, m_LockKey, Utility.CMessageUtility.ToSafeHtml(objAbbr.SendConfiguration.AddressInfo.BoxMode.Name), False.ToString.ToLower(), objAbbr.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv)
                        myLogger.XmlLog("CreatePublicBoxForAbbr_In", strRequest)
                        Dim strResponse As String = m_Req.Request("AppReqCreateUserBox", nRetryCount, nTimeout, strRequest)
                        myLogger.XmlLog("CreatePublicBoxForAbbr_Out", strResponse)
                        m_Response = strResponse
                        If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            nAckCount += 1
                            Dim boxId As String = Utility.CMessageUtility.ExtractBoxID(strResponse, m_MessageNamespace)
                            objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxId
                            log("CreatePublicBox", True, objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID)
                        Else
                            Dim Fault As Data.CFault = Nothing
                            Try
                                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errorDetails As String = ""
                            If m_Fault IsNot Nothing Then
                                errorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("CreatePublicBox", False, objAbbr.SendConfiguration.AddressInfo.BoxMode.Name)
                            Return False
                        End If

                        ' Each created box is followed by a 20 ms pause.
                        System.Threading.Thread.Sleep(20)

                        ' i counts every entry in the collection, not only the ones sent, so the
                        ' extra 500 ms pause happens when a qualifying entry sits at index 0, 20,
                        ' 40 and so on. For example, a qualifying entry at index 0 waits 520 ms in
                        ' total.
                        If i Mod 20 = 0 Then
                            System.Threading.Thread.Sleep(500)
                        End If

                    End If
                Next
                Return True

            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                Return False
            Finally
                executedCount = nAckCount
            End Try
        End Function

        ''' <summary>
        ''' アドレス帳にTsiおよび転送情報とのリンク情報を反映する
        ''' </summary>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            ' For each address entry marked Modified, sets IsLinkedToTsi or IsLinkedToForward when
            ' the TSI or forwarding settings reference its AbbrNo. The flags are only ever set to
            ' True here, so a True left from before is kept. Any exception, such as a missing
            ' settings object, returns False.
            Dim forwarding As v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CForwarding
            Dim tsi As v4.DataObjectV65.Device.AdminSetting.Permanent.CTsi
            Dim abbr As v4.DataObjectV65.Device.Address.CAbbr

            Try
                tsi = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                forwarding = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

                For Each abbr In Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    'Sequence yang diubah adalah yang diedit saja
                    If abbr.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        If tsi.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToTsi = True
                        End If

                        If forwarding.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToForward = True
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '@@@20110506
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            ' Returns True only when SimpleAuthenticateMode is 2, TrackMode is not combined with
            ' user authentication, AuthDevice is supported and PrinterJob store mode is on; every
            ' other combination gives False. The checks are ordered so that isSupportAuthDevice is
            ' evaluated only after the first two pass.
            Dim devObj As v4.DataObjectV65.CDevice = m_targetDevice
            With devObj
                'PrinterJobならPrinterJob
                If .DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> 2 Then
                    Return False
                End If

                'PrinterJobのアプリパスが無ければ無関係
                If .DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                    Return False
                End If

                'AuthDevice機能が無ければ、無関係
                If isSupportAuthDevice() = False Then
                    Return False
                End If

                If .DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                    Return True
                End If
            End With

            Return False
        End Function

#End Region

#Region "Common Setup function"

        Private Function getAttachFileName(ByVal coreName As String) As String
            ' Produces a path in m_DataFolder from the core name, the host address with dots
            ' replaced by underscores, and a nonnegative random integer from m_rnd, ending in
            ' ".txt".
            Dim name As String = String.Format(m_DataFolder + "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next)
            Return name
        End Function

        ''' <summary>
        ''' Works on the field m_DeviceManagementInfo throughout. The version lookup and InitAppReq
        ''' must both succeed before any request. Each failure records the step name in
        ''' m_LastErrorApi and returns False. The SSL flag and m_Port are then copied into the
        ''' matching port property before the Admin connect request.
        ''' </summary>
        Protected Function Connect(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            'Find Version
            If GetOpenApiVersionByHttp() = False Then
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If

            'Init AppReq
            If InitAppReq() = False Then
                m_LastErrorApi = "InitAppReq"
                Return False
            End If

            If m_Ssl Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
            End If

            Const AuthConditionXml As String = "<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>"

            ' SecurityElement.Escape replaces XML special characters so that a password containing
            ' < or & cannot break the Password element.
            Dim strRequest As String = String.Format(AuthConditionXml, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)

            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 0

            Try
                ' The logged copy is formatted with a masked password, so the real password never
                ' reaches the XML log.
                myLogger.XmlLog("Connect_In", String.Format(AuthConditionXml, "********"))
                m_AuthKey = "" 'UserConnect Response always don't contain kauth tag
                Dim strResponse As String = m_Req.Request("AppReqConfirmConnect", nRetryCount, nTimeout, strRequest)
                m_Response = strResponse
                myLogger.XmlLog("Connect_Out", m_Response)

                ' An ack leads to the True return below; any other reply fills m_Fault and returns
                ' False.
                If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The request is formatted while m_AuthKey still holds its current value, and only
        ''' afterwards is the field cleared, so the disconnect carries the session key. Unlike
        ''' Connect, neither request nor reply is written to the XML log.
        ''' </summary>
        Protected Function DisConnect() As Boolean
            Const AuthConditionXml As String = "<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>"

            Dim strRequest As String = String.Format(AuthConditionXml, m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))

            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 0

            Try
                m_AuthKey = "" 'UserConnect Response always don't contain kauth tag
                Dim strResponse As String = m_Req.Request("AppReqDisconnect", nRetryCount, nTimeout, strRequest)
                m_Response = strResponse

                If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Appends the authentication read steps to appNameList in call order without clearing it,
        ''' and returns True. It also clears UserCollection and TrackCollection at once as a side
        ''' effect. Unlike the parameterless overload, it lists GetPanelPatternSetting and omits
        ''' UpdateCardTypeForMnvZeus5th.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            '機能確認処理
            appNameList.Add("GetAuthCapability")

            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")

            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")

            'ユーザー登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2")

            'トラックID登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")

            'インストール計画拡張: ユーザー管理：ユーザー権限

            appNameList.Add("GetOperationLevelSetting")
            Return True
        End Function

        ''' <summary>
        ''' Runs the authentication reads in sequence and stops at the first False. Only the two
        ''' counter steps set LastError here. User and track collections are cleared just before the
        ''' steps that refill them. UpdateCardTypeForMnvZeus5th runs last, and its result does not
        ''' affect the return value.
        ''' </summary>
        Protected Function GetAuthData() As Boolean
            '機能確認処理
            If GetAuthCapability() = False Then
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

            'ユーザー登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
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

            'トラックID登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If GetTrackSetting() = False Then
                Return False
            End If

            If GetTrackCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If

            'インストール計画拡張: ユーザー管理：ユーザー権限

            If GetOperationLevelSetting() = False Then
                Return False
            End If

            ''■BTS5683
            UpdateCardTypeForMnvZeus5th()

            Return True
        End Function

        ''' <summary>
        ''' Appends the address read steps to appNameList. Admin permanent settings are read
        ''' immediately, not listed, when m_IsReadedAdminSet is False, while network setting steps
        ''' go through the list overload of GetNetworkSetting. The list also holds the two external
        ''' certificate steps and places GetAbbrPhoto earlier than the running overload calls it.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            '機能確認処理
            appNameList.Add("GetAbbrConfiguration")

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

            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")
            appNameList.Add("GetExternalCertificateInfo")
            appNameList.Add("GetExternalCertificateDetails")

            Return True
        End Function

        ''' <summary>
        ''' Runs the address reads in order and returns False at the first failing step. Admin and
        ''' network settings are read only when their flags show they have not been read yet, and
        ''' their failures set LastError.
        ''' </summary>
        Protected Function GetAddressData() As Boolean
            '機能確認処理
            If GetAbbrConfiguration() = False Then
                Return False
            End If

            If m_IsReadedAdminSet = False Then
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If m_IsReadedNetWorkSet = False Then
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

            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_FileListStamp() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_HeaderFooterInf() = False Then
                Return False
            End If

            ' Runs after the header/footer step, whereas the list overload places GetAbbrPhoto
            ' right after GetProgramKeySmime.
            If GetAbbrPhoto() = False Then
                Return False
            End If

            ' Runs unconditionally, whatever m_IsReadedAdminSet holds, so admin permanent settings
            ' are read once more at the end.
            If GetAdminPermanentSetting() = False Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
