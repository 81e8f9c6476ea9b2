' Device-side sequences that write program keys, page through the user box list, create public
' boxes, mark deleted entries that are linked to Tsi or forwarding, and open or close the admin
' connection. Each request follows the same path: the XML is built as a string or a serialized
' request object, logged, sent through m_Req.Request, and stored in m_Response. The reply is then
' checked with CMessageUtility.IsAck, and a non-ack is parsed into m_Fault before GetOpenApiError
' is called. Most requests embed the shared fields m_AuthKey and m_LockKey. GetAuthData,
' GetAddressData and GetNetworkSetting each come in two forms: one runs the reads in order and
' stops at the first failure, and the other appends the read names to a StringCollection for the
' caller to run.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utilities
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Net.NetworkInformation

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Sends one AppReqSetProgramKey per key whose EditFlag is Appended and skips every other
        ''' key. A rejected key is only logged and the loop goes on, so the result is True even if
        ''' every reply was a fault. Only an exception gives False. Example: five keys with two
        ''' Appended, one of them rejected, gives two requests, successCount 1 and a result of True.
        ''' Without program-key support it returns True at once and sends nothing.
        ''' </summary>
        Public Function WriteProgramKeyForUpdate(ByVal pgList As CProgramKeyCollection) As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            ' These values are passed unchanged to m_Req.Request for every key in the loop.
            Const Retry_Num As Integer = 0
            Const TimeOut_msec As Integer = 1000
            ' bAuto and bOverWriter go into CreateCondition through ToLower, because
            ' Boolean.ToString gives "False"/"True" while the message uses "false"/"true".
            Dim bAuto As Boolean = False
            Dim bOverWriter As Boolean = True
            Dim successCount As Integer = 0
            Dim executedCount As Integer = 0
            Dim responseKey As String
            Dim xmlKey As String

            Dim pg As CProgramKey

            Try
                For i As Integer = 0 To pgList.Count - 1
                    pg = pgList(i)
                    If pg.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        executedCount += 1
                        ' The per-key fragment, built against m_MessageNamespace, is placed as {4}
                        ' right after LockKey inside the AppReqSetProgramKey root.
                        Dim temp As String = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace)
                        xmlKey = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", m_AuthKey, bAuto.ToString.ToLower, bOverWriter.ToString.ToLower(), m_LockKey, temp)

                        myLogger.XmlLog("WriteProgramKeyForUpdate_In", xmlKey)
                        responseKey = m_Req.Request("AppReqSetProgramKey", Retry_Num, TimeOut_msec, xmlKey)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_Out", responseKey)
                        ' m_Response is overwritten on each pass, so after the loop it holds the
                        ' reply for the last Appended key only.
                        m_Response = responseKey

                        If (CMessageUtility.IsAck(responseKey, m_MessageNamespace)) Then
                            successCount += 1
                            Me.log("RegistProgramKey", True, pg.Name)
                        Else
                            'TestPoint:invalid key data.
                            Dim errMsg As String = ""
                            ' A failure while parsing the fault is swallowed so that one bad reply
                            ' does not end the loop. If GetFault throws, m_Fault keeps the value
                            ' it had before this key.
                            Try
                                m_Fault = CMessageUtility.GetFault(responseKey, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            ' The null check guards the read of the fault details, since m_Fault
                            ' may be Nothing when no fault was ever parsed.
                            If m_Fault IsNot Nothing Then
                                errMsg = m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("RegistProgramKey", False, pg.Name)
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
        ''' Sends all keys in a single AppReqSetPackageData upload with a CSV file attached, using
        ''' Operation Add and StartFlag Off. ReportInfo is enabled with m_MyAddress and
        ''' m_CurrentCallbackPort so that the device reports to that address and port. The result is
        ''' True when program keys are unsupported, when no package entries were produced, or on an
        ''' ack. It is False on a non-ack or an exception. The temporary file is removed in Finally
        ''' on every path.
        ''' </summary>
        Public Function WriteProgramKeyByPackage(ByVal pgList As CProgramKeyCollection) As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            Const Retry_Num As Integer = 0
            Const TimeOut_msec As Integer = 1000
            Dim successCount As Integer = 0
            Dim executedCount As Integer = 0
            Dim responseKey As String
            Dim req As New CAppReqSetPackageData
            Dim flag As Boolean = True
            ' This is a unique path under m_DataFolder for the attachment; see getAttachFileName.
            Dim filename As String = Me.getAttachFileName("tmppkgp0")
            Dim pkgList As Hashtable = New Hashtable
            Dim hashtable As Hashtable = New Hashtable
            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                req.LockKey = m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is raised before use, so each package call gets a new FileID. The
                ' increment happens even when pkgList later turns out empty and no request is
                ' sent.
                m_FileID += 1
                req.FileID = m_FileID
                ' The request XML is serialized before the package data is made, because it does
                ' not depend on pkgList.
                Dim requestXml As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Gets the OpenAPI major and minor version text, product name, target file name
                ' and key list, and fills pkgList for the entries to be sent.
                Call CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, filename, pgList, pkgList)
                ' With nothing to send, it returns True without contacting the device. Finally
                ' still removes the file if one was created.
                If pkgList Is Nothing OrElse pkgList.Count = 0 Then
                    Return True
                End If
                myLogger.XmlLog("WriteProgramKeyByPackage_In", requestXml)
                responseKey = m_Req.Request("AppReqSetPackageData", Retry_Num, TimeOut_msec, requestXml, filename, flag)
                myLogger.XmlLog("WriteProgramKeyByPackage_Out", responseKey)
                m_Response = responseKey

                myLogger.log(filename, "WriteProgramKeyByPackage_AttachmentFile", "")
                hashtable.Add("SetProgramKeyMsg", pkgList)
                ' The sent entries are stored under "SetProgramKeyMsg" in a table keyed by this
                ' FileID. This happens before the ack check, so the entry remains even when the
                ' device rejects the package.
                m_HashTableFileID(m_FileID) = hashtable

                If (CMessageUtility.IsAck(responseKey, m_MessageNamespace)) Then
                    Me.log("SetPackageData", True, GetMessageResource("ProgramKey"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseKey, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The attachment is deleted after the request whatever the outcome, including on
                ' an exception.
                If File.Exists(filename) Then
                    File.Delete(filename)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Get User BoxList
        ''' </summary>
        Public Function GetUserBoxList() As Boolean
            ' Reads the user box list in pages of COUNT_AT_A_TIME using 1-based offsets, for at
            ' most 10 requests and so at most 1000 boxes. A page with fewer than 100 entries ends
            ' the loop. A full page of exactly 100 always causes one more request. Without box
            ' support it returns True and leaves the list untouched. A non-ack on any page returns
            ' False and leaves the pages read so far in the list.
            If isSupportBox() = False Then
                Return True
            End If

            Const Retry_Num As Integer = 0
            Const TimeOut_msec As Integer = 1000
            Const COUNT_AT_A_TIME As Integer = 100
            Dim countToReturn As Integer

            Dim xml As String
            Dim response As String
            Try
                ' The list is cleared first so that repeated calls do not add to the boxes from an
                ' earlier read. SetBoxList fills this same list page by page.
                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()

                For i As Integer = 1 To 10
                    ' Start is (i - 1) * 100 + 1, so i = 1 asks for 1..100, i = 2 for 101..200,
                    ' and i = 10 for 901..1000.
                    xml = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>", m_AuthKey, (i - 1) * COUNT_AT_A_TIME + 1, COUNT_AT_A_TIME)
                    myLogger.XmlLog("GetUserBoxList_In", xml)
                    response = m_Req.Request("AppReqGetUserBoxList", Retry_Num, TimeOut_msec, xml)
                    myLogger.XmlLog("GetUserBoxList_Out", response)
                    m_Response = response

                    If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                        countToReturn = CMessageUtility.SetBoxList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' SetBoxList's returned count decides paging. Fewer than COUNT_AT_A_TIME
                        ' means the device has no further boxes at this offset.
                        If countToReturn < COUNT_AT_A_TIME Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("GetUserBoxList", False)
                        Return False
                    End If
                Next
                Me.log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                Me.log("GetUserBoxList", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses DeviceData.Address.AbbrCollection. For each entry with EditFlag Modified and
        ''' IsSendModeTypeBox, it creates a public user box named after BoxMode.Name and stores the
        ''' returned box ID on the entry. The first rejected reply stops the run with False.
        ''' executedCount is reset to 0 and set to successCount in Finally, so on success, rejection
        ''' or exception the caller gets the number of boxes actually created. When abbr or box
        ''' support is missing it returns True before the reset, and executedCount keeps the
        ''' caller's value.
        ''' </summary>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportBox() = False Then
                Return True
            End If

            Const Retry_Num As Integer = 0
            Const TimeOut_msec As Integer = 1000
            Dim successCount As Integer = 0
            executedCount = 0
            Dim flag As Boolean = True
            Dim bAuto As Boolean = False
            Dim xml As String
            Dim response As String
            Dim abbr As CAbbr

            Try
                For i As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceData.Address.AbbrCollection(i)
                    If abbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        If abbr.IsSendModeTypeBox Then
                            ' Progress grows by dProgressValue for each box attempted. With the
                            ' default 0 the value is unchanged, but the event is still raised.
                            m_ProgressValue = m_ProgressValue + dProgressValue
                            RaiseProgressEvent(m_ProgressValue)

                            ' The box name passes through ToSafeHtml before insertion. Auto true
                            ' and OverWrite false are fixed for every box.
                            xml = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, bt.psa.v4.Utility.CMessageUtility.ToSafeHtml(abbr.SendConfiguration.AddressInfo.BoxMode.Name))

                            myLogger.XmlLog("CreatePublicBoxForAbbr_In", xml)
                            response = m_Req.Request("AppReqCreateUserBox", Retry_Num, TimeOut_msec, xml)
                            myLogger.XmlLog("CreatePublicBoxForAbbr_Out", response)
                            m_Response = response
                            If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                                successCount += 1
                                ' The ID comes from the ack reply and is written onto the entry's
                                ' BoxMode, so the entry refers to the box just created.
                                Dim boxID As String = CMessageUtility.ExtractBoxID(response, m_MessageNamespace)
                                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxID
                                Me.log("CreatePublicBox", True, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                            Else
                                Dim errMsg As String = ""
                                Try
                                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                    Me.GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                If m_Fault IsNot Nothing Then
                                    errMsg = m_Fault.detail.Result.ErrorDetails
                                End If
                                Me.log("CreatePublicBox", False, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                                Return False
                            End If

                            ' i is the position in the whole collection, not a count of boxes
                            ' created. The 500 ms pause therefore follows only a box created for
                            ' the entry at index 0, 20, 40 and so on. A box for index 21 gets no
                            ' pause.
                            If i Mod 20 = 0 Then
                                Threading.Thread.Sleep(500)
                            End If
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Me.log("CreatePublicBox", False, "Exception")
                Return False
            Finally
                ' Finally runs after every Return and after the Catch, which keeps executedCount
                ' in step with the boxes created.
                executedCount = successCount
            End Try
        End Function

        ''' <summary>
        ''' Update IsLinkedToTsi and IsLinkedToForward for AbbrNo
        ''' </summary>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            ' Uses DeviceDataB02's collection and looks only at entries whose EditFlag is Deleted.
            ' For each one it asks the Tsi and forwarding settings whether the entry's AbbrNo is
            ' linked. The flags are only ever set to True and never reset here, so a flag that is
            ' already True stays True. Any exception gives False and may leave the flags partly
            ' updated.
            Dim tsi As CTsi
            Dim fwd As CForwarding
            Try
                tsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                fwd = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
                For Each abbr As CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    If abbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        If tsi.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToTsi = True
                        End If
                        If fwd.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToForward = True
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when all four hold: simple authentication is TrackAccount, track mode
        ''' is not combined with user authentication, the device supports auth-device settings, and
        ''' printer-job store mode is on. Any other combination returns False at the first check
        ''' that fails.
        ''' </summary>
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode _
                <> CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return False
            End If

            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                Return False
            End If

            'Is Support PrinterJob
            If isSupportAuthDevice() = False Then
                'Not Support PrinterJob(Old device)
                Return False
            End If

            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Builds m_DataFolder\coreName_host_n.txt, where the dots in HostAddress become
        ''' underscores and n is m_rnd.Next. Example: "tmppkgp0" with host "a.b.c" gives
        ''' "tmppkgp0_a_b_c_n.txt".
        ''' </summary>
        Private Function getAttachFileName(ByVal coreName As String) As String
            Return String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next)
        End Function

        ''' <summary>
        ''' Runs three stages in order: read the OpenAPI version over HTTP, then InitAppReq, then
        ''' AppReqConfirmConnect as Admin. A failure in either of the first two stages records its
        ''' name in m_LastErrorApi and returns False before any confirm request. The port and SSL
        ''' choice from m_Ssl and m_Port are copied into m_DeviceManagementInfo before the confirm
        ''' request is sent.
        ''' </summary>
        Protected Function Connect(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            If GetOpenApiVersionByHttp() = False Then
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If
            If Me.InitAppReq() = False Then
                m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' With SSL only SslPort is updated, and without SSL only Port, so the other port field
            ' keeps its earlier value.
            If Me.m_Ssl Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = Me.m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = Me.m_Port
            End If

            ' SecurityElement.Escape turns XML special characters in the password into entities,
            ' so the password cannot break the Password element.
            Dim xml As String = String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim Retry_Num As Integer = 0
            ' A timeout of 0 is passed here, unlike the 1000 ms used by the other requests in this
            ' class part.
            Dim TimeOut_msec As Integer = 0
            Dim response As String
            Try
                ' A copy with the password replaced by asterisks is logged instead of the real
                ' request, so the password stays out of the log.
                myLogger.XmlLog("Connect_In", String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", "********"))
                ' m_AuthKey is emptied before the confirm request is sent.
                m_AuthKey = ""
                response = m_Req.Request("AppReqConfirmConnect", Retry_Num, TimeOut_msec, xml)
                m_Response = response

                myLogger.XmlLog("Connect_Out", m_Response)
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends AppReqDisconnect with the current auth key and the escaped admin password, without
        ''' logging the request. m_AuthKey is cleared before the send, but the XML was built
        ''' earlier, so this request still carries the old key. The key is empty afterwards whatever
        ''' the reply. A non-ack parses the fault and returns False.
        ''' </summary>
        Protected Function DisConnect() As Boolean
            Dim xml As String = String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>", m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))
            Dim Retry_Num As Integer = 0
            Dim TimeOut_msec As Integer = 0
            Dim response As String
            Try
                m_AuthKey = ""
                response = m_Req.Request("AppReqDisconnect", Retry_Num, TimeOut_msec, xml)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Appends 13 read names in the same order GetAuthData() calls them, plus
        ''' GetPanelPatternSetting, which the direct version does not call. It clears the user and
        ''' track collections at once, at the same points in the sequence where the direct version
        ''' clears them. It always returns True.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")
            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")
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
        ''' Runs the authentication reads in order and stops at the first False. Only failures of
        ''' GetUserCounter and GetTrackCounter set LastError here, to GETAUTH_USER_COUNTER and
        ''' GETAUTH_TRACK_COUNTER. Other failures leave LastError as it was. The user collection is
        ''' cleared just before GetUserAuthSetting, and the track collection just before
        ''' GetTrackSetting.
        ''' </summary>
        Protected Function GetAuthData() As Boolean
            If Not GetAuthCapability() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_Authentication() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_AuthDevice() Then
                Return False
            End If
            If Not GetConfigFile() Then
                Return False
            End If
            If Not GetPublicUserAuthSetting() Then
                Return False
            End If
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            If Not GetUserAuthSetting() Then
                Return False
            End If
            If Not GetUserCounter() Then
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If
            If Not GetUserAuthDataSelect() Then
                Return False
            End If
            If Not GetUserAuthDataSelectForCardType2() Then
                Return False
            End If
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If Not GetTrackSetting() Then
                Return False
            End If
            If Not GetTrackCounter() Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If

            If Not GetOperationLevelSetting() Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Mixes listing with running. The admin permanent setting is read at once when
        ''' m_IsReadedAdminSet is False, and network read names are appended through the list form
        ''' of GetNetworkSetting when m_IsReadedNetWorkSet is False. A failed admin read sets
        ''' GET_OPTION and returns False after "GetAbbrConfiguration" has already been appended.
        ''' GetAbbrPhoto is listed before the scan, file-list-stamp and header/footer reads, while
        ''' GetAddressData() calls it last.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean
            appNameList.Add("GetAbbrConfiguration")

            If Not m_IsReadedAdminSet Then
                If Not GetAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If Not m_IsReadedNetWorkSet Then
                If Not GetNetworkSetting(appNameList) Then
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

            Return True
        End Function

        ''' <summary>
        ''' Runs the address-book reads in order and stops at the first False. The admin and network
        ''' settings are read only when their flags show they were not read yet. LastError is set
        ''' only for those two reads, to GET_OPTION and GET_NETWORKSETTING. GetAbbrPhoto runs after
        ''' the permanent scan, file-list-stamp and header/footer settings.
        ''' </summary>
        Protected Function GetAddressData() As Boolean
            If Not GetAbbrConfiguration() Then
                Return False
            End If
            If Not m_IsReadedAdminSet Then
                If Not GetAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If Not m_IsReadedNetWorkSet Then
                If Not GetNetworkSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            If Not GetProgramPageName() Then
                Return False
            End If
            If Not GetProgramKeyConfiguration() Then
                Return False
            End If
            If Not GetDefault_Send() Then
                Return False
            End If
            If Not GetAbbr() Then
                Return False
            End If
            If Not GetGroupAbbr() Then
                Return False
            End If
            If Not GetProgramKey() Then
                Return False
            End If
            If Not GetAbbrSmime() Then
                Return False
            End If
            If Not GetProgramKeySmime() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_Scan() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_FileListStamp() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_HeaderFooterInf() Then
                Return False
            End If
            If Not GetAbbrPhoto() Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Appends the 27 network and device-detail read names in the same order
        ''' GetNetworkSetting() runs them, and always returns True.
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
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            Return True
        End Function

        ''' <summary>
        ''' Runs the 27 network and device-detail reads in order and stops at the first False. Each
        ''' failure logs GetNetworkSetting as failed once, and success logs it once at the end.
        ''' LastError is not set here; the caller sets GET_NETWORKSETTING.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean
            If Not GetNetworkSetting_AppleTalk() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Bonjour() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Filtering() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_FtpClient() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ftpd() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ipp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Http() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ldap() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Lpr() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailReceive() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailReceiveSmtp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailSend() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_NetWare() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_NetworkFax() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ntp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_OpenApi() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_RawPort() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Slp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Smime() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Snmp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_TcpipGeneral() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_TcpSocket() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_WebService() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_WindowsNetwork() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetDeviceInfoDetail_WebDav() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetDeviceInfoDetail_FaxSetting() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            ' SingleSignOnService is read last, after the WebDav and fax detail reads, matching
            ' its place in the list form.
            If Not GetNetworkSetting_SingleSignOnService() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            Me.log("GetNetworkSetting", True)
            Return True
        End Function
    End Class
End Namespace
