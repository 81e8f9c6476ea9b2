' Registers program keys, reads the user box list, creates public boxes for address entries, marks
' address links and opens or closes the OpenAPI session, all as methods of the partial
' CSdkSequence class. Most methods send XML built from the shared m_AuthKey and m_LockKey through
' m_Req.Request, log both directions with myLogger.XmlLog and keep the raw reply in m_Response.
' When IsAck is false, they load m_Fault and call GetOpenApiError. Connect runs the version check
' and InitAppReq before any request is sent. GetAuthData and GetAddressData each come as a pair:
' one overload queues step names in a list, the other calls the steps directly.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.DeviceManagement.ApplicationCollection
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.CPstorageSerial
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConverter.ScopeExtractor
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Utility.PstorageData
Imports DRADEVIO.OpenAPIConnect.SettingValue
Imports System.IO

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " Variables "

#End Region

#Region " Public Method "

#Region " ProgramKey "

        ''' <summary>
        ''' Sends one AppReqSetProgramKey per key in pgList, in list order, with Auto false and
        ''' OverWrite true. The first reply that is not an ack stops the loop and returns False, so
        ''' later keys are never sent while earlier acked keys stay on the device. An empty list
        ''' sends nothing and returns True.
        ''' </summary>
        Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean

            ' A model without program key support counts as success, so a calling sequence carries
            ' on instead of stopping here.
            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            ' Read once before the loop and passed to every message build, so all keys in one call
            ' use the same address form.
            Dim isMactAddress As Boolean = Me.isMactAddress()

            Dim requestGroupID As Integer = 0
            Dim timeoutSec As Integer = 1000

            Dim [Auto] As Boolean = False
            Dim OverWrite As Boolean = True
            Dim minusChangeIndex As Integer = 0
            Dim changeIndex As Integer = 0

            Dim request As String
            Dim response As String
            Dim tmpProgKey As CProgramKey
            Dim msgProgramKey As String

            ' Progress text is this resource plus "index/total"; with three keys the second pass
            ' raises the resource text followed by "2/3".
            Dim msgSetProgramKey As String = GetMessageResource("SetProgramKeyMsg")
            Dim msgCount As String = ("/" + pgList.Count.ToString)


            Try
                For i As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(msgSetProgramKey + (i + 1).ToString + msgCount)

                    tmpProgKey = pgList(i)
                    changeIndex += 1

                    ' The key becomes an XML fragment that is inserted as placeholder {4}, after
                    ' the LockKey element.
                    msgProgramKey = CMessageUtility.GetProgramKeyMessage(tmpProgKey, m_MessageNamespace, isMactAddress)

                    ' Boolean.ToString gives "True" or "False", so ToLower turns Auto and
                    ' OverWrite into "false" and "true" inside the XML.
                    request = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", _
                                                            m_AuthKey, _
          [Auto].ToString.ToLower, _
          OverWrite.ToString.ToLower, _
          m_LockKey, _
          msgProgramKey)


                    myLogger.XmlLog("RegistProgramKey_In", request)


                    response = m_Req.Request("AppReqSetProgramKey", requestGroupID, timeoutSec, request)

                    myLogger.XmlLog("RegistProgramKey_Out", response)

                    ' Overwritten on every pass, so after the loop m_Response holds only the reply
                    ' for the last key sent.
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        minusChangeIndex += 1
                        Me.log("RegistProgramKey", True, tmpProgKey.Name)
                    Else

                        ' Fault parsing is wrapped in an empty Catch so that an unparsable reply
                        ' still reaches the log call and the False return. If GetFault throws,
                        ' m_Fault keeps whatever an earlier call left in it.
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                            ' Get lastError from response.
                            Me.GetOpenApiError()

                        Catch ex As Exception
                        End Try

                        Dim errDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            errDetail = m_Fault.detail.Result.ErrorDetails 'FromMFP
                        End If

                        Me.log("RegistProgramKey", False, tmpProgKey.Name)
                        Return False

                    End If
                Next i

                Return True
            Catch ex As Exception
                ' Any exception, such as one thrown by m_Req.Request, is logged with the text
                ' "Exception" instead of a key name, and the method returns False.
                Me.log("RegistProgramKey", False, "Exception")

                Return False
            Finally
                ' The Finally block runs on every exit path, including the early Return False
                ' inside the loop.
                tmpProgKey = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Sends the same AppReqSetProgramKey request as RegistProgramKey, but only for keys whose
        ''' EditFlag is Modified. With five keys of which two are Modified, exactly two requests go
        ''' out. A rejected key is logged and the loop moves on, so the result is True unless an
        ''' exception escapes.
        ''' </summary>
        Public Function WriteProgramKeyForUpdate(ByVal pgList As CProgramKeyCollection) As Boolean
            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            Dim requestGroupID As Integer = 0
            Dim timeoutSec As Integer = 1000

            Dim [Auto] As Boolean = False
            Dim OverWrite As Boolean = True
            Dim minusChangeIndex As Integer = 0
            Dim changeIndex As Integer = 0

            Dim request As String
            Dim response As String
            Dim tmpProgKey As CProgramKey
            Dim msgProgramKey As String


            Try

                ' Unlike in RegistProgramKey, this call sits inside the Try, so an exception from
                ' it ends in Return False.
                Dim isMactAddress As Boolean = Me.isMactAddress()

                For i As Integer = 0 To pgList.Count - 1
                    tmpProgKey = pgList(i)

                    ' Appended, unchanged or other flags are skipped here, so this method never
                    ' sends keys that have not been modified.
                    If tmpProgKey.EditFlag <> EEditFlag.Modified Then
                        Continue For
                    End If

                    changeIndex += 1

                    msgProgramKey = CMessageUtility.GetProgramKeyMessage(tmpProgKey, m_MessageNamespace, isMactAddress)

                    request = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", _
                                                    m_AuthKey, _
                                                    [Auto].ToString.ToLower, _
                                                    OverWrite.ToString.ToLower, _
                                                    m_LockKey, _
                                                    msgProgramKey)

                    myLogger.XmlLog("WriteProgramKeyForUpdate_In", request)

                    response = m_Req.Request("AppReqSetProgramKey", requestGroupID, timeoutSec, request)

                    myLogger.XmlLog("WriteProgramKeyForUpdate_Out", response)

                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        minusChangeIndex += 1
                        ' Success and failure are both logged under the name "RegistProgramKey",
                        ' the same tag RegistProgramKey uses.
                        Me.log("RegistProgramKey", True, tmpProgKey.Name)
                    Else

                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                            ' Get lastError from response.
                            Me.GetOpenApiError()

                        Catch ex As Exception
                        End Try

                        Dim errDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            errDetail = m_Fault.detail.Result.ErrorDetails 'FromMFP
                        End If

                        ' There is no Return here; the failure is only logged and the next
                        ' Modified key is still sent.
                        Me.log("RegistProgramKey", False, tmpProgKey.Name)

                    End If
                Next i

                ' Reached after the loop whether or not any key was rejected; only an exception
                ' yields False.
                Return True
            Catch ex As Exception
                Return False
            Finally
                tmpProgKey = Nothing
            End Try

        End Function

        'Overwriteすると登録削除するため使わない
        Public Function WriteProgramKeyByPackage(ByVal pgList As CProgramKeyCollection) As Boolean

            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            ' Sends the whole collection as one CSV attachment through AppReqSetPackageData with
            ' Operation Add, and asks the device to report back to m_MyAddress on
            ' m_CurrentCallbackPort. The keys written are then stored in m_HashTableFileID under
            ' the FileID sent with the request.
            Dim pgData As New CAppReqSetPackageData
            Dim bOverWtite As Boolean = True

            Dim timeOut As Integer = 1000
            Dim minusChangeIndex As Integer = 0
            Dim changeIndex As Integer = 0

            Dim respMsg As String
            Dim requestMsg As String

            Dim requestGroupID As Integer = 0

            ' The temporary attachment path lies under m_DataFolder and is removed in the Finally
            ' block, whether the request succeeds, fails or throws.
            Dim attachFileName As String = getAttachFileName("tmppkgp0")

            Dim keyVal As New Hashtable
            Dim packageTable As New Hashtable


            Try

                pgData.OperatorInfo.AuthKey = m_AuthKey
                pgData.LockKey = m_LockKey

                pgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey

                ' Turning ReportInfo on and filling in the address and port tells the device where
                ' to send its report for this package.
                pgData.ReportInfo.Enable = CReportInfo.EnableEnum.On

                pgData.ReportInfo.Address = m_MyAddress

                pgData.ReportInfo.PortNo = m_CurrentCallbackPort

                pgData.Operation = CAppReqSetPackageData.OperationEnum.Add
                pgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter is incremented before use, so each package gets a new FileID.
                ' A counter at 4 sends FileID 5 and stores the key table under 5.
                m_FileID += 1
                pgData.FileID = m_FileID

                ' The request XML is serialized before the attachment is built, so the FileID and
                ' other fields are fixed at this point.
                requestMsg = CXmlSerializeUtility.GetSerializedXml(pgData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Major and minor come from m_OapVersion, cast to the SDK Version type.
                ' MakeProgramPackageData writes attachFileName and fills keyVal with the keys it
                ' put into the file.
                CMessageUtility.MakeProgramPackageData(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, pgList, keyVal)

                ' When no key was written, nothing is sent and True is returned; the Finally block
                ' still deletes any file that was created.
                If (keyVal Is Nothing) OrElse keyVal.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteProgramKeyByPackage_In", requestMsg)

                ' This overload of Request carries the attachment path and the overwrite flag
                ' alongside the XML.
                respMsg = m_Req.Request("AppReqSetPackageData", requestGroupID, timeOut, requestMsg, attachFileName, bOverWtite)

                myLogger.XmlLog("WriteProgramKeyByPackage_Out", respMsg)
                Me.m_Response = respMsg

                myLogger.log(attachFileName, "WriteProgramKeyByPackage_AttachmentFile", "")

                'Program Key
                packageTable.Add("SetProgramKeyMsg", keyVal)

                ' The table is stored before the ack check, so the entry for this FileID stays in
                ' m_HashTableFileID even when the device rejects the package.
                m_HashTableFileID(m_FileID) = packageTable

                If CMessageUtility.IsAck(respMsg, m_MessageNamespace) Then
                    Me.log("SetPackageData", True, Me.GetMessageResource("ProgramKey"))
                Else
                    ' No inner Try here; if GetFault throws, the outer Catch returns False without
                    ' writing the failure log.
                    m_Fault = CMessageUtility.GetFault(respMsg, m_MessageNamespace)

                    ' Get lastError from response.
                    Me.GetOpenApiError()

                    Me.log("SetPackageData", False, Me.GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                If System.IO.File.Exists(attachFileName) Then
                    System.IO.File.Delete(attachFileName)
                End If
            End Try

        End Function
#End Region

#Region " Get Device Data"

        ''' <summary>
        ''' Reads all user boxes in pages of 100 with an OffsetList condition. Start is (loopi - 1)
        ''' * 100 + 1, so loopi 3 asks for boxes 201 to 300. The loop runs at most ten times, which
        ''' is 1000 boxes, and stops early when a page returns fewer than 100. A model without box
        ''' support returns True untouched.
        ''' </summary>
        Public Function GetUserBoxList() As Boolean
            If Not Me.isSupportBox() Then              'ボックス未サポート機種は処理しない
                Return True
            End If

            Dim request As String
            Dim response As String
            Dim requestGroupID As Integer = 0
            Dim timeoutSec As Integer = 1000
            Dim GET_FULLCOUNT As Integer = 100
            Dim getCount As Integer

            Try
                ' Cleared once before paging; every page is then passed the same list, so the
                ' result builds up across pages within one call.
                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()

                For loopi As Integer = 1 To 10

                    request = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>", _
                                            m_AuthKey, _
                                            ((loopi - 1) * GET_FULLCOUNT) + 1, _
                                            GET_FULLCOUNT)

                    myLogger.XmlLog("GetUserBoxList_In", request)

                    response = Me.m_Req.Request("AppReqGetUserBoxList", requestGroupID, timeoutSec, request)

                    myLogger.XmlLog("GetUserBoxList_Out", response)

                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        getCount = CMessageUtility.SetBoxList(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                        ' A page of exactly 100 keeps the loop going; the next request then
                        ' returns fewer and ends it. After ten full pages the loop ends without
                        ' asking for more.
                        If getCount < GET_FULLCOUNT Then
                            Exit For
                        End If

                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                        ' Get lastError from response.
                        Me.GetOpenApiError()

                        ' A failure partway through leaves the pages already read in UserBoxList.
                        Me.log("GetUserBoxList", False)

                        Return False
                    End If

                Next loopi

                Me.log("GetUserBoxList", True)

                Return True
            Catch ex As Exception
                Me.log("GetUserBoxList", False)

                Return False
            End Try
        End Function
#End Region

#Region " Create Public Box "

        ''' <summary>
        ''' For each address entry that is Appended and uses box send mode, creates a public user
        ''' box with Auto true and OverWrite false. The BoxID from each acked reply is written back
        ''' into that entry's BoxMode. The first rejection returns False. Through the Finally block,
        ''' executedCount always receives the number of requests sent.
        ''' </summary>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            If Not Me.isSupportAbbr() Then           'アドレス帳未サポートは処理しない
                Return True
            End If

            If Not Me.isSupportBox() Then              'ボックス未サポート機種は処理しない
                Return True
            End If

            Dim request As String
            Dim response As String
            Dim BoxID As String
            Dim requestGroupID As Integer = 0
            Dim timeoutSec As Integer = 1000
            Dim bResult As Boolean = True
            Dim isIgnoreError As Boolean = False
            Dim reqCount As Integer
            Dim unitAbbr As CAbbr
            Dim msgCreate As String

            Try
                reqCount = 0
                ' This loop walks DeviceData.Address, while UpdateAbbrTsiForwardLinkInfo walks
                ' DeviceDataB02.Address.
                For i As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                    unitAbbr = m_targetDevice.DeviceData.Address.AbbrCollection(i)

                    If unitAbbr.EditFlag <> EEditFlag.Appended Then
                        Continue For
                    End If

                    ' The 'SendMode' == 'Box' の場合のみ
                    If Not unitAbbr.IsSendModeTypeBox() Then
                        Continue For
                    End If

                    ' m_ProgressValue is a shared running total, so each qualifying entry adds
                    ' dProgressValue on top of what earlier steps reported. The default of 0
                    ' raises the event without moving the value.
                    m_ProgressValue += dProgressValue
                    RaiseProgressEvent(m_ProgressValue)


                    '20111227 V1.7.3対応
                    'No Box Category On ext005
                    request = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name><GenFormatAutoCnv>{3}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", _
                                            m_AuthKey, _
                                            m_LockKey, _
                                            CMessageUtility.ToSafeHtml(unitAbbr.SendConfiguration.AddressInfo.BoxMode.Name), _
                                            unitAbbr.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv)

                    ' The request above inserts the box name through CMessageUtility.ToSafeHtml
                    ' and GenFormatAutoCnv as given; the Owner UserType and Attribute are both
                    ' Public.
                    myLogger.XmlLog("CreatePublicBoxForAbbr_In", request)

                    response = Me.m_Req.Request("AppReqCreateUserBox", requestGroupID, timeoutSec, request)

                    myLogger.XmlLog("CreatePublicBoxForAbbr_Out", response)

                    m_Response = response

                    ' Counted after Request returns and before the ack check, so a rejected
                    ' request is included in executedCount, while one whose Request call throws is
                    ' not.
                    reqCount += 1

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        ' The box ID comes from the ack reply and is stored on the entry, so later
                        ' steps can refer to the new box.
                        BoxID = CMessageUtility.ExtractBoxID(response, m_MessageNamespace)
                        unitAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = BoxID
                        Me.log("CreatePublicBox", True, unitAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                            ' Get lastError from response.
                            Me.GetOpenApiError()

                        Catch ex As Exception
                        End Try

                        Dim errDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            errDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        Me.log("CreatePublicBox", False, unitAbbr.SendConfiguration.AddressInfo.BoxMode.Name)
                        ' Returning here still runs the Finally block, so executedCount includes
                        ' this rejected request.
                        Return False
                    End If

                    '２０件ごとにWAITを挟む
                    If ((i Mod 20) = 0) Then
                        ' The pause depends on i, the index in the whole collection, not on the
                        ' number of requests. It only happens when the entry at index 0, 20, 40
                        ' and so on qualified, because skipped entries leave the loop before this
                        ' check. If index 0 qualifies, the thread waits 500 ms right after the
                        ' first box.
                        System.Threading.Thread.Sleep(500)
                    End If


                Next i
                Return True
            Catch ex As Exception
                Me.log("CreatePublicBox", False, "Exception")
                Return False
            Finally
                ' Assigned in Finally, so the ByRef count is set on success, on rejection and on
                ' exception alike.
                executedCount = reqCount
            End Try
        End Function
#End Region

#Region "update linked info from AbbrTsi and TelFwd"

        ''' <summary>
        ''' Sends no request. For each Modified entry in DeviceDataB02, it sets IsLinkedToTsi or
        ''' IsLinkedToForward to True when the TSI or forwarding setting refers to the entry's
        ''' AbbrNo. It only ever sets these flags to True and never resets them. An exception, for
        ''' example from a missing setting object, returns False.
        ''' </summary>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            Try
                Dim tsi As CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                Dim forwarding As CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

                For Each abbrData As CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    If abbrData.EditFlag = EEditFlag.Modified Then
                        If tsi.IsLinkedToAbbr(abbrData.AbbrNo) Then
                            abbrData.IsLinkedToTsi = True
                        End If
                        If forwarding.IsLinkedToAbbr(abbrData.AbbrNo) Then
                            abbrData.IsLinkedToForward = True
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
        ''' Returns True only when four checks all hold: simple authentication is TrackAccount,
        ''' track mode is not combined with user authentication, the auth device is supported, and
        ''' printer job store mode is on. Every other case returns False.
        ''' </summary>
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> EAuthModeSimple.TrackAccount Then
                Return False
            End If
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                Return False
            End If

            ' The support check comes before AuthDeviceSetting is read, so that setting is only
            ' consulted on models that report auth device support.
            If Not isSupportAuthDevice() Then
                Return False
            End If
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                Return True
            End If
            Return False
        End Function

#End Region

#Region " Private Method "

        ''' <summary>
        ''' Builds a name of the form folder\core_host_n.txt, with the dots in the host address
        ''' turned into underscores and n taken from m_rnd.Next. With core "tmppkgp0" and host
        ''' "printer.lan", the result is "tmppkgp0_printer_lan_n.txt" under m_DataFolder.
        ''' </summary>
        Private Function getAttachFileName(ByVal coreName As String) As String
            Dim attachFileName As String
            attachFileName = String.Format(Me.m_DataFolder + "\{0}_{1}_{2}.txt", coreName, Me.m_DeviceManagementInfo.HostAddress.Replace(".", "_"), Me.m_rnd.Next)
            Return attachFileName
        End Function


        ''' <summary>
        ''' Runs four steps in order: the OpenAPI version check over HTTP, InitAppReq, writing the
        ''' SSL flag and port into m_DeviceManagementInfo, then AppReqConfirmConnect with the admin
        ''' password. A failure in the first two steps records that step's name in m_LastErrorApi; a
        ''' failure in the last leaves the details to m_Fault and GetOpenApiError.
        ''' </summary>
        Protected Function Connect(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            '【機能】OpenAPIのVersion取得したい

            If Not Me.GetOpenApiVersionByHttp() Then
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False

            End If

            If Not Me.InitAppReq() Then
                m_LastErrorApi = "InitAppReq"
                Return False

            End If


            ' With SSL, m_Port goes into SslPort, otherwise into Port; the other port field is
            ' left as it was.
            If m_Ssl = True Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
            End If


            Dim connectMsg As String
            ' SecurityElement.Escape turns characters such as & and < in the password into XML
            ' entities before it goes into the message.
            connectMsg = String.Format("<AppReqConfirmConnect>" + _
                                     "<OperatorInfo>" + _
                                        "<UserType>Admin</UserType>" + _
                                         "<Password>{0}</Password>" + _
                                     "</OperatorInfo>" + _
                                   "</AppReqConfirmConnect>", _
                                        System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), _
                                        60)
            Dim requestGroupID As Integer = 0
            Dim timeoutSec As Integer = 0
            Try
                ' The logged copy replaces the password with asterisks, so the real password is
                ' never written to the XML log.
                myLogger.XmlLog("Connect_In", String.Format("<AppReqConfirmConnect>" + _
                                     "<OperatorInfo>" + _
                                        "<UserType>Admin</UserType>" + _
                                         "<Password>{0}</Password>" + _
                                     "</OperatorInfo>" + _
                                   "</AppReqConfirmConnect>", "********"))
                ' The request message itself carries only the password; the field is emptied
                ' before the request is sent.
                m_AuthKey = "" '空で送る必要あり
                Dim response As String = Me.m_Req.Request("AppReqConfirmConnect", requestGroupID, timeoutSec, connectMsg)

                m_Response = response

                myLogger.XmlLog("Connect_Out", m_Response)

                ' The empty ack branch falls through to Return True.
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    ' Get lastError from response.
                    Me.GetOpenApiError()

                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' The message is built with the current m_AuthKey before the field is cleared below, so
        ''' the device still receives the key while the object is left with an empty one. Unlike
        ''' Connect, neither the request nor the reply is logged here.
        ''' </summary>
        Protected Function DisConnect() As Boolean
            Dim disConnectMsg As String
            disConnectMsg = String.Format("<AppReqDisconnect>" + _
                                           "<OperatorInfo>" + _
                                                "<AuthKey>{0}</AuthKey>" + _
                                                "<UserType>Admin</UserType>" + _
                                                "<Password>{1}</Password>" + _
                                           "</OperatorInfo>" + _
                                       "</AppReqDisconnect>", _
                                           m_AuthKey, _
                                           System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))

            Dim requestGroupID As Integer = 0
            Dim timeoutSec As Integer = 0

            Try
                m_AuthKey = "" '空で送る必要あり
                Dim response As String = Me.m_Req.Request("AppReqDisconnect", requestGroupID, timeoutSec, disConnectMsg)

                m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    ' Get lastError from response.
                    Me.GetOpenApiError()

                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        'Authenticationで取得する項目
        Protected Function GetAuthData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            ' Appends step names in the order the parameterless overload runs them, and clears
            ' UserCollection and TrackCollection at the matching points. This list also includes
            ' GetPanelPatternSetting, which the direct overload does not call. It always returns
            ' True.
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")
            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2") ' Add at v1.6.1
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")
            appNameList.Add("GetOperationLevelSetting")

            Return True
        End Function

        'Authenticationで取得する項目
        Protected Function GetAuthData() As Boolean
            ' Each step must succeed before the next one runs; the first failure returns False.
            ' Only the two counter steps set a specific LastError code here; other failures leave
            ' LastError to the step itself.
            If Not Me.GetAuthCapability() Then
                Return False
            End If
            If Not Me.GetDevicePermanentSetting_Authentication() Then
                Return False
            End If
            If Not Me.GetDevicePermanentSetting_AuthDevice() Then
                Return False
            End If
            If Not Me.GetConfigFile() Then
                Return False
            End If
            If Not Me.GetPublicUserAuthSetting() Then
                Return False
            End If
            ' Add Here at v1.6.1
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' The user collection is emptied just above, before user settings are read, so a
            ' repeated read does not start from the previous contents.
            If Not Me.GetUserAuthSetting() Then
                Return False
            End If
            If Not Me.GetUserCounter() Then
                Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If
            If Not Me.GetUserAuthDataSelect() Then
                Return False
            End If
            ' Add at v1.6.1
            If Not Me.GetUserAuthDataSelectForCardType2() Then
                Return False
            End If
            ' The track collection is emptied before GetTrackSetting, in the same way as the user
            ' collection.
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If Not Me.GetTrackSetting() Then
                Return False
            End If
            If Not Me.GetTrackCounter() Then
                Me.LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If
            If Not Me.GetOperationLevelSetting() Then
                Return False
            End If

            Return True
        End Function

        'Address関連取得
        Protected Function GetAddressData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean

            ' Most steps are only queued by name, but the admin and network settings are read
            ' right away when the m_IsReaded flags show they are still missing. The network read
            ' receives the list as well.
            appNameList.Add("GetAbbrConfiguration")

            ' AndAlso skips the call when the admin setting was already read; when the call is
            ' made and fails, LastError becomes GET_OPTION and nothing more is queued.
            If (Not m_IsReadedAdminSet) AndAlso Not Me.GetAdminPermanentSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If (Not m_IsReadedNetWorkSet) AndAlso Not Me.GetNetworkSetting(appNameList) Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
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

            'get All File ListStamp(OpenAPI2.3)
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            'get Header/Footer Information(OpenAPI2.3)
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")

            appNameList.Add("GetExternalCertificateInfo")
            appNameList.Add("GetExternalCertificateDetails")



            Return True


        End Function

        'Address関連取得
        Protected Function GetAddressData() As Boolean
            ' Runs the same steps directly and stops at the first failure. GetAbbrPhoto comes
            ' after the scan, file list stamp and header/footer steps rather than before them, and
            ' GetAdminPermanentSetting runs again at the end regardless of m_IsReadedAdminSet.
            If Not Me.GetAbbrConfiguration() Then
                Return False
            End If

            If (Not m_IsReadedAdminSet) AndAlso Not Me.GetAdminPermanentSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            ' This overload calls GetNetworkSetting without a list, so the network setting is read
            ' immediately instead of being queued.
            If (Not m_IsReadedNetWorkSet) AndAlso Not Me.GetNetworkSetting() Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
            If Not Me.GetProgramPageName() Then
                Return False
            End If
            If Not Me.GetProgramKeyConfiguration() Then
                Return False
            End If
            If Not Me.GetDefault_Send() Then
                Return False
            End If
            If Not Me.GetAbbr() Then
                Return False
            End If
            If Not Me.GetGroupAbbr() Then
                Return False
            End If

            If Not Me.GetProgramKey() Then
                Return False
            End If
            If Not Me.GetAbbrSmime() Then
                Return False
            End If

            If Not Me.GetProgramKeySmime() Then
                Return False
            End If

            If Not Me.GetDevicePermanentSetting_Scan() Then
                Return False
            End If
            'get All File ListStamp(OpenAPI2.3)
            If Not Me.GetDevicePermanentSetting_FileListStamp() Then
                Return False
            End If
            'get Header / Footer Information(OpenAPI2.3)
            If Not Me.GetDevicePermanentSetting_HeaderFooterInf() Then
                Return False
            End If

            If Not Me.GetAbbrPhoto() Then
                Return False
            End If

            ' Called without the m_IsReadedAdminSet check, so the admin setting is read a second
            ' time even when the check above already loaded it.
            If Not Me.GetAdminPermanentSetting() Then
                Return False
            End If

            Return True


        End Function
#End Region

    End Class
End Namespace
